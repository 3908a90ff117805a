/*
 * Pairs an Entiteit with its first payment provider account and that account's provider, deriving
 * both read-only properties from Entiteit. Assigning Entiteit moves the collection handler from
 * the entity held at PropertyChanging to the newly stored one at PropertyChanged. Any change to
 * PaymentProviderAccounts re-raises PropertyChanged for Entiteit. That recomputes the chain
 * Entiteit, then PaymentProviderAccount, then PaymentProvider through this class's own
 * PropertyChanged handler.
 */
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;

using BRANODEX;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.Payments
{
    internal class EntiteitPaymentProviderAccountViewModel : ObservableObject
    {
        #region Private Fields

        private Entiteit _entiteit;
        private PaymentProviderAccount _paymentProviderAccount;
        private PaymentProvider _paymentProvider;

        #endregion Private Fields

        #region Construction and Destructions

        public EntiteitPaymentProviderAccountViewModel()
        {
            PropertyChanging += EntiteitPaymentProviderAccountViewModel_PropertyChanging;
            PropertyChanged += EntiteitPaymentProviderAccountViewModel_PropertyChanged;
        }

        #endregion Construction and Destructions

        #region Public Properties

        public Entiteit Entiteit
        {
            get => _entiteit;
            set => SetProperty(ref _entiteit, value);
        }

        public PaymentProviderAccount PaymentProviderAccount
        {
            get => _paymentProviderAccount;
            private set => SetProperty(ref _paymentProviderAccount, value);
        }

        public PaymentProvider PaymentProvider
        {
            get => _paymentProvider;
            private set => SetProperty(ref _paymentProvider, value);
        }

        #endregion Public Properties

        #region Event Handling

        private void EntiteitPaymentProviderAccountViewModel_PropertyChanging(object sender, PropertyChangingEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(Entiteit)
                && Entiteit != null)
            {
                // Detaches from the entity being replaced, so its collection changes stop updating
                // this view model.
                Entiteit.PaymentProviderAccounts.CollectionChanged -= PaymentProviderAccounts_CollectionChanged;
            }
        }

        /// <summary>
        /// For example, adding the first account to an empty collection turns
        /// PaymentProviderAccount from null into that account.
        /// </summary>
        private void PaymentProviderAccounts_CollectionChanged(object sender, NotifyCollectionChangedEventArgs eventArgs)
        {
            OnPropertyChanged(nameof(Entiteit));
        }

        private void EntiteitPaymentProviderAccountViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(Entiteit))
            {
                if (Entiteit != null)
                {
                    // Removing before adding keeps one subscription. This handler also runs when
                    // the collection re-raises Entiteit for the same entity.
                    Entiteit.PaymentProviderAccounts.CollectionChanged -= PaymentProviderAccounts_CollectionChanged;
                    Entiteit.PaymentProviderAccounts.CollectionChanged += PaymentProviderAccounts_CollectionChanged;
                }

                // The first account in the collection, or null when there is none or Entiteit is
                // null.
                PaymentProviderAccount = Entiteit?.PaymentProviderAccounts.FirstOrDefault();
            }

            if (eventArgs.PropertyName == nameof(PaymentProviderAccount))
            {
                // Setting PaymentProviderAccount raises its own PropertyChanged, which lands here
                // and refreshes PaymentProvider, null with no account.
                PaymentProvider = PaymentProviderAccount?.PaymentProvider;
            }
        }

        #endregion Event Handling
    }
}
