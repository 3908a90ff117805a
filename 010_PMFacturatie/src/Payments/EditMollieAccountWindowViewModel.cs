/*
 * Edit view model for a Mollie payment provider account. It exposes the profile id, the live and
 * test API keys and the test mode, each stored in the base Account under its own property name.
 * Every setter skips writes that change nothing, then raises PropertyChanged. The class listens to
 * its own PropertyChanged to revalidate the changed property through a ModelValidator, and
 * validator changes are re-raised as ValidationErrors. The IDataErrorInfo indexer and
 * ValidationErrors both report only the first message per property. Both constructors call
 * Initialize after the base constructor has run.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;

using BRANODEX;
using BRANODEX.PaymentProviders;

using PM_Facturatie.Resources;

namespace PM_Facturatie.Payments
{
    internal class EditMollieAccountWindowViewModel : EditPaymentProviderAccountWindowViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Assigned once in Initialize and read by the validation members and event handlers below.
        /// </summary>
        protected ModelValidator<EditMollieAccountWindowViewModel> Validator { get; private set; }

        #region Construction and Destructions

        public EditMollieAccountWindowViewModel(IPaymentProviderClientFactory factory)
            : base(factory)
        {
            Initialize();
        }

        public EditMollieAccountWindowViewModel(IPaymentProviderClientFactory factory, int accountId)
            : base(factory, accountId)
        {
            Initialize();
        }

        /// <summary>
        /// Hooks self-validation and creates the validator. Its change events keep ValidationErrors
        /// current for bindings.
        /// </summary>
        private void Initialize()
        {
            PropertyChanged += EditMollieAccountWindowViewModel_PropertyChanged;

            Validator = new ModelValidator<EditMollieAccountWindowViewModel>(this);

            Validator.PropertyChanged += Validator_PropertyChanged;
        }

        #endregion Construction and Destructions

        #region Public Properties

        /// <summary>
        /// Marked required, with the message taken from the shared ErrorMessages resource. Stored
        /// in Account under the key "ProfileId", null when absent.
        /// </summary>
        [Required(ErrorMessageResourceType = typeof(BRANODEX.Resources.ErrorMessages), ErrorMessageResourceName = nameof(BRANODEX.Resources.ErrorMessages.Required))]
        public string ProfileId
        {
            get => Account.ValueOf<string>(nameof(ProfileId), null);
            set
            {
                // An ordinal match returns early, with no database write and no notification. This
                // is what ends the echo when the password boxes write back the same key.
                if (string.Equals(Account.ValueOf<string>(nameof(ProfileId), null), value, StringComparison.Ordinal))
                {
                    return;
                }

                // The value is written into Account together with the DbContext, so the edit lands
                // in that context.
                Account.SetValueOf(nameof(ProfileId), value, DbContext);

                OnPropertyChanged(nameof(ProfileId));
            }
        }

        [Required(ErrorMessageResourceType = typeof(BRANODEX.Resources.ErrorMessages), ErrorMessageResourceName = nameof(BRANODEX.Resources.ErrorMessages.Required))]
        public string ApiKey
        {
            get => Account.ValueOf<string>(nameof(ApiKey), null);
            set
            {
                if (string.Equals(Account.ValueOf<string>(nameof(ApiKey), null), value, StringComparison.Ordinal))
                {
                    return;
                }

                Account.SetValueOf(nameof(ApiKey), value, DbContext);

                OnPropertyChanged(nameof(ApiKey));
            }
        }

        [Required(ErrorMessageResourceType = typeof(BRANODEX.Resources.ErrorMessages), ErrorMessageResourceName = nameof(BRANODEX.Resources.ErrorMessages.Required))]
        public string TestApiKey
        {
            get => Account.ValueOf<string>(nameof(TestApiKey), null);
            set
            {
                if (string.Equals(Account.ValueOf<string>(nameof(TestApiKey), null), value, StringComparison.Ordinal))
                {
                    return;
                }

                Account.SetValueOf(nameof(TestApiKey), value, DbContext);

                OnPropertyChanged(nameof(TestApiKey));
            }
        }

        public bool TestMode
        {
            // A missing TestMode value reads as false.
            get => Account.ValueOf<bool>(nameof(TestMode), false);
            set
            {
                if (Account.ValueOf<bool>(nameof(TestMode), false) == value)
                {
                    return;
                }

                Account.SetValueOf(nameof(TestMode), value, DbContext);

                OnPropertyChanged(nameof(TestMode));
            }
        }

        #endregion Public Properties

        #region Methods

        /// <summary>
        /// After the base has loaded the data, every property is validated, so required-field
        /// errors show as soon as the window opens.
        /// </summary>
        protected override void LoadData()
        {
            base.LoadData();

            Validator.Validate(true);
        }

        /// <summary>
        /// The four properties read straight from Account, so they are re-announced after the base
        /// reload. The view relies on the ApiKey and TestApiKey notifications to refresh its
        /// password boxes.
        /// </summary>
        public override void ReloadModel()
        {
            base.ReloadModel();

            OnPropertyChanged(nameof(ProfileId));
            OnPropertyChanged(nameof(ApiKey));
            OnPropertyChanged(nameof(TestApiKey));
            OnPropertyChanged(nameof(TestMode));
        }

        #endregion Methods

        #region IDataErrorInfo

        /// <summary>
        /// Object-level errors are not reported here. They are listed through ValidationErrors
        /// instead.
        /// </summary>
        public string Error => string.Empty;

        public override List<string> ValidationErrors
        {
            get
            {
                List<string> validationErrors = new List<string>();

                // A read-only view or a missing DbContext reports no errors at all, not even
                // validator ones.
                if (IsReadOnly || DbContext == null)
                {
                    return validationErrors;
                }

                if (DbContext.ValidationErrors != null)
                {
                    validationErrors.AddRange(DbContext.ValidationErrors);
                }

                // Adds one message per invalid property, the first of its list. For example, an
                // empty ApiKey and an empty ProfileId give two entries.
                validationErrors.AddRange(Validator.ValidationErrors.Keys
                    .Select(key => Validator.ValidationErrors[key].First()));

                return validationErrors;
            }
        }

        #endregion IDataErrorInfo

        #region Property Validation

        /// <summary>
        /// Valid only when both the base checks and every validator rule pass.
        /// </summary>
        public override bool IsValid => base.IsValid
            && Validator.IsValid();

        /// <summary>
        /// WPF reads this per bound property, and an empty string means no error. For example,
        /// while TestApiKey is empty the validator holds a "TestApiKey" entry, and its first
        /// message is returned.
        /// </summary>
        public string this[string propertyName]
        {
            get
            {
                string columnError = string.Empty;

                // Read-only mode hides all field errors.
                if (IsReadOnly)
                {
                    return columnError;
                }

                // Bij inhoudelijke fouten: haal foutmelding uit Validator
                if (Validator.ValidationErrors.TryGetValue(propertyName, out IEnumerable<string> columnErrors))
                {
                    columnError = columnErrors.First();
                }

                return columnError;
            }
        }

        #endregion Property Validation

        #region Event Handling

        /// <summary>
        /// Any validator state change makes the bound error list re-read.
        /// </summary>
        private void Validator_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            OnPropertyChanged(nameof(ValidationErrors));
        }

        private void EditMollieAccountWindowViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // A null or empty name (an all-properties notification) is skipped, so only named
            // properties are revalidated.
            if (String.IsNullOrEmpty(eventArgs.PropertyName))
            {
                return;
            }

            Validator.Validate(eventArgs.PropertyName, true);
        }

        #endregion Event Handling
    }
}
