using BRANODEX.Configuration;
using System.Collections.Generic;

namespace BRANODEX.PaymentProviders
{
    public interface IPaymentProviderFactory
    {
        IPaymentProviderClient CreateClient(string name, ISettingAccessor settings);

        IEnumerable<IPaymentProviderClientFactory> GetPaymentProviderClientFactories();
    }
}
