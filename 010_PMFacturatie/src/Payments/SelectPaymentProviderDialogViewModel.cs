using System.Collections.Generic;
using System.Linq;
using BRANODEX.PaymentProviders;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Picks the payment provider for a new provider account when more than one is installed.
    /// </summary>
    internal class SelectPaymentProviderDialogViewModel : DialogViewModel
    {
        private IPaymentProviderClientFactory selectedProvider;

        public SelectPaymentProviderDialogViewModel(IEnumerable<IPaymentProviderClientFactory> providers)
        {
            Providers = providers.OrderBy(provider => provider.DisplayName).ToList();
            WindowTitle = "Betaalprovider kiezen";
            IsReadOnly = true;
            InitialWidth = 400;
            InitialHeight = 300;
        }

        public List<IPaymentProviderClientFactory> Providers { get; }

        public IPaymentProviderClientFactory SelectedProvider
        {
            get { return selectedProvider; }
            set { selectedProvider = value; RaisePropertyChanged(nameof(SelectedProvider)); }
        }

        protected override bool CanConfirm()
        {
            return SelectedProvider != null;
        }
    }
}
