using System;
using System.ComponentModel.DataAnnotations;
using System.Data.Entity;
using System.Linq;
using BRANODEX.PaymentProviders;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Resources;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Represents the base viewmodel of a window editing a payment provider account.
    /// </summary>
    internal abstract class EditPaymentProviderAccountWindowViewModel : WindowViewModel
    {
        /// <summary>
        /// Left at 0 by the one-argument constructor, so the lookup in LoadData finds no account
        /// (assuming no account has ID 0) and a new one is created instead.
        /// </summary>
        private readonly int _accountId;

        /// <summary>
        /// Initializes a new instance of the <see cref="EditPaymentProviderAccountWindowViewModel"/> class.
        /// </summary>
        /// <param name="factory">
        /// The <see cref="IPaymentProviderClientFactory"/> of the payment provider the account belongs to.
        /// </param>
        protected EditPaymentProviderAccountWindowViewModel(IPaymentProviderClientFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException("factory");
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="EditPaymentProviderAccountWindowViewModel"/> class.
        /// </summary>
        /// <param name="factory">
        /// The <see cref="IPaymentProviderClientFactory"/> of the payment provider the account belongs to.
        /// </param>
        /// <param name="accountId">
        /// The ID uniquely identifying the payment provider account to edit.
        /// </param>
        protected EditPaymentProviderAccountWindowViewModel(IPaymentProviderClientFactory factory, int accountId)
            : this(factory)
        {
            _accountId = accountId;
        }

        /// <summary>
        /// Gets the <see cref="IPaymentProviderClientFactory"/> of the payment provider the account belongs to.
        /// </summary>
        public IPaymentProviderClientFactory Factory { get; }

        /// <summary>
        /// Gets the payment provider account being edited.
        /// </summary>
        protected PaymentProviderAccount Account { get; set; }

        /// <summary>
        /// Gets or sets a value indicating the name of the payment provider account being edited.
        /// </summary>
        [Required(
            ErrorMessageResourceType = typeof(ErrorMessages),
            ErrorMessageResourceName = nameof(ErrorMessages.Required))]
        [StringLength(
            maximumLength: 150,
            ErrorMessageResourceType = typeof(ErrorMessages),
            ErrorMessageResourceName = nameof(ErrorMessages.StringLength))]
        public string Name
        {
            get
            {
                return Account.Name;
            }

            set
            {
                // Ordinal comparison, so a change in letter case alone still counts as an edit and
                // raises PropertyChanged.
                if (string.Equals(Account.Name, value, StringComparison.Ordinal))
                {
                    return;
                }

                Account.Name = value;
                OnPropertyChanged(nameof(Name));
            }
        }

        protected override void LoadData()
        {
            // The title and the create path depend on whether the lookup returned an account, so
            // the lookup must run first.
            LoadPaymentProviderAccount();
            if (Account != null)
            {
                // Edit an existing provider account we found in the database.

                WindowTitle = PM_Facturatie.Resources.DisplayNames.EditPaymentProviderAccount;
            }

            if (Account == null)
            {
                // Create a new payment provider account.

                WindowTitle = PM_Facturatie.Resources.DisplayNames.CreatePaymentProviderAccount;
                // Runs before base.LoadData, so Account is never null once loading finishes and
                // the Name getter can dereference it.
                CreateNewPaymentProviderAccount();
            }

            base.LoadData();
        }

        public override void ReloadModel()
        {
            base.ReloadModel();
            // Name reads straight through to Account, so a reloaded model must tell bindings to
            // read it again.
            OnPropertyChanged(nameof(Name));
        }

        private void LoadPaymentProviderAccount()
        {
            // Provider and settings are loaded eagerly because the settings extensions search
            // Account.Settings in memory.
            Account = DbContext.PaymentProviderAccounts
                .Include(navigation => navigation.PaymentProvider)
                .Include(navigation => navigation.Settings)
                .FirstOrDefault(account => account.Id == _accountId);
        }

        private void CreateNewPaymentProviderAccount()
        {
            var paymentProvider = GetOrCreatePaymentProvider();
            Account = new PaymentProviderAccount
            {
                PaymentProvider = paymentProvider,
                Name = GenerateUniqueAccountName(),
                CreatedAt = DateTime.Now,
                LastModifiedAt = DateTime.Now
            };

            // The new account is only added to the context here; nothing is written until the
            // context is saved.
            DbContext.PaymentProviderAccounts.Add(Account);
        }

        private PaymentProvider GetOrCreatePaymentProvider()
        {
            // Providers are matched on the factory's Name, not its DisplayName, so each factory
            // maps to at most one provider row.
            var paymentProvider = DbContext.PaymentProviders.FirstOrDefault(provider => provider.Name == Factory.Name);
            if (paymentProvider != null)
            {
                return paymentProvider;
            }

            // A provider created here is only added to the context and is saved together with the
            // new account.
            paymentProvider = new PaymentProvider
            {
                Name = Factory.Name,
                CreatedAt = DateTime.Now,
                LastModifiedAt = DateTime.Now
            };

            DbContext.PaymentProviders.Add(paymentProvider);
            return paymentProvider;
        }

        /// <summary>
        /// Yields the display name, then "Name (1)", "Name (2)" and so on. For example, with
        /// "Mollie" and "Mollie (1)" taken, the result is "Mollie (2)".
        /// </summary>
        private string GenerateUniqueAccountName()
        {
            var name = Factory.DisplayName;
            if (!AccountNameExists(name))
            {
                // The name is unique.

                return name;
            }

            int index = 0;
            do
            {
                // Append an index to the name.

                index++;
                name = string.Format("{0} ({1})", Factory.DisplayName, index);
            }
            while (AccountNameExists(name));

            return name;
        }

        /// <summary>
        /// Checks if an account exists with the specified name.
        /// </summary>
        /// <param name="accountName">The name of the payment provider account.</param>
        /// <returns>
        /// True in case an account already exists with the specified name. False in case an account with
        /// the same name doesn't exists yet.
        /// </returns>
        protected bool AccountNameExists(string accountName)
        {
            // Compares lower-cased names, so "mollie" counts as a duplicate of "Mollie". Accounts
            // added to the context but not yet saved are not queried.
            var existingProvider = DbContext.PaymentProviderAccounts
                .FirstOrDefault(account => account.Name.ToLower() == accountName.ToLower());

            return existingProvider != null;
        }
    }
}
