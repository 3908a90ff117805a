using System;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// The settings of one payment provider account (API keys, profile, test mode) as the payment
    /// provider clients read them. Changes go into the given context and are saved with it.
    /// </summary>
    public class PaymentProviderAccountSettings : ISettingAccessor
    {
        private readonly Entities _dbContext;
        private readonly PaymentProviderAccount _account;

        public PaymentProviderAccountSettings(int paymentProviderAccountId, Entities dbContext)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _account = dbContext.PaymentProviderAccounts
                .Include(account => account.Settings)
                .SingleOrDefault(account => account.ID == paymentProviderAccountId)
                ?? throw new ArgumentException("Onbekend betaalprovider account: " + paymentProviderAccountId, nameof(paymentProviderAccountId));
        }

        public bool IsReadOnly => false;

        public bool Has(string key) => _account.Has(key);

        public T ValueOf<T>(string key, T defaultValue = default(T)) => _account.ValueOf(key, defaultValue);

        public IPropertyAccessor SetValueOf<T>(string key, T value)
        {
            _account.SetValueOf(key, value, _dbContext);
            return this;
        }

        public IPropertyAccessor Remove(string key)
        {
            _account.Remove(key, _dbContext);
            return this;
        }
    }
}
