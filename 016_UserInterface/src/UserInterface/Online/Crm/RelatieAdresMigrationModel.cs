/*
 * Migrates one RelatieAdres record to an account address through IAccountAddressManager. The
 * constructor maps the source into AccountAddress once. MigrateAsync validates that mapped object
 * with data annotations and stops with a Failed status if validation fails. Otherwise it creates
 * the address through the manager and copies the returned Id back. Validation results are kept in
 * an observable collection so the UI can list them. DisplayValidationErrorsCommand turns them into
 * a message dialog only after a failed validation.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using BRANODEX.Online.Crm.Resources;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;
using UserInterface.MVVM;
using UserInterface.Online.Crm.Migrations;
using UserInterface.Online.Resources;
using ErrorMessages = UserInterface.Online.Resources.ErrorMessages;

namespace UserInterface.Online.Crm
{
    internal class RelatieAdresMigrationModel : MigrationModel<RelatieAdres>, Migrations.IValidatableObject
    {
        private readonly IAccountAddressManager _accountAddressManager;
        private ValidationStatus _validationStatus;

        /// <summary>
        /// Cleared and refilled on every IsValid call. It is observable, so a bound list updates as
        /// results are added.
        /// </summary>
        public ObservableCollection<ValidationResult> ValidationResults { get; } = new ObservableCollection<ValidationResult>();

        public RelatieAdresMigrationModel(RelatieAdres relatieAdres, IAccountAddressManager accountAddressManager) : base(relatieAdres)
        {
            _accountAddressManager = accountAddressManager ?? throw new ArgumentNullException(nameof(accountAddressManager));

            // Mapped once at construction. MigrateAsync validates and sends this same instance.
            AccountAddress = AccountAddressMapper.MapToAccountAddress(Source, accountAddressManager);

            DisplayValidationErrorsCommand = new RelayCommand(execute =>
            {
                DisplayValidationErrors();
            }, canExecute =>
            {
                return CanDisplayValidationErrors();
            });
        }

        public override string Name => Source.Adres.ToString();

        public IAccountAddress AccountAddress { get; }

        public ValidationStatus ValidationStatus
        {
            get => _validationStatus;
            protected set => SetProperty(ref _validationStatus, value, nameof(ValidationStatus));
        }

        /// <summary>
        /// The status steps through NotSet and InProgress before the final result, so bound views
        /// see each change. Passing true to TryValidateObject checks every attribute rule, not only
        /// Required ones.
        /// </summary>
        public bool IsValid()
        {
            ValidationStatus = ValidationStatus.NotSet;
            ValidationResults.Clear();
            ValidationStatus = ValidationStatus.InProgress;
            ValidationStatus = Validator.TryValidateObject(AccountAddress, new ValidationContext(AccountAddress), ValidationResults, true)
                ? ValidationStatus.Completed
                : ValidationStatus.Failed;

            return ValidationStatus == ValidationStatus.Completed;
        }

        public ICommand DisplayValidationErrorsCommand { get; }

        private void DisplayValidationErrors()
        {
            var stringBuilder = new StringBuilder();
            stringBuilder.AppendLine("De volgende validatiefouten zijn gevonden:");
            stringBuilder.AppendLine();
            foreach (var validationResult in ValidationResults)
            {
                stringBuilder.Append("- ");
                stringBuilder.AppendLine(validationResult.ErrorMessage);
            }

            var message = stringBuilder.ToString();

            // CurrentDispatcher belongs to the calling thread, so Invoke runs the dialog on that
            // thread and waits until the delegate has run.
            Dispatcher.CurrentDispatcher.Invoke(() =>
            {
                WindowService.Current.ShowMessageDialog(message);
            });
        }

        /// <summary>
        /// Both checks are needed: a Failed status with no results would otherwise show a message
        /// with an empty list.
        /// </summary>
        private bool CanDisplayValidationErrors()
        {
            return ValidationStatus == ValidationStatus.Failed && ValidationResults.Count > 0;
        }

        /// <summary>
        /// A Completed migration returns true without calling the manager again, so rerunning a
        /// batch does not send the address twice. A validation failure sets StatusReason. An
        /// exception from the create call is stored in Exception and leaves StatusReason as it was.
        /// </summary>
        public override async Task<bool> MigrateAsync(CancellationToken cancellationToken)
        {
            if (Status == MigrationStatus.Completed)
            {
                return true;
            }

            Status = MigrationStatus.InProgress;

            if (!IsValid())
            {
                Status = MigrationStatus.Failed;
                StatusReason = ErrorMessages.ValidationFailed;
                return false;
            }

            try
            {
                await CreateAccountAddressAsync(cancellationToken);
            }
            catch (Exception ex)
            {
                Exception = ex;
                Status = MigrationStatus.Failed;
                return false;
            }

            Status = MigrationStatus.Completed;
            return true;
        }

        private async Task CreateAccountAddressAsync(CancellationToken cancellationToken)
        {
            var result = await _accountAddressManager.CreateAccountAddressAsync(AccountAddress.AccountId, AccountAddress, cancellationToken);
            // Writing the new Id back into AccountAddress ties the local object to the created
            // record.
            AccountAddress.Id = result.Id;
        }

        public override string ToString()
        {
            return AccountAddress.ToString();
        }
    }
}
