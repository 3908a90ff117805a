/*
 * Builds the payment provider factory with Mollie registered as the only provider. Each call to
 * Create makes a new builder and returns a freshly built factory.
 */
using BRANODEX.Facturatie.Domain;
using BRANODEX.PaymentProviders;
using BRANODEX.PaymentProviders.Mollie;

using PM_Facturatie.Resources;

namespace PM_Facturatie.Payments
{
    internal class PaymentProviderFactoryProvider
    {
        #region Construction and Destructions

        public static IPaymentProviderFactory Create()
        {
            PaymentProviderFactoryBuilder paymentProviderFactoryBuilder = new PaymentProviderFactoryBuilder();

            /*
             payment providers hier toevoegen
            */
            paymentProviderFactoryBuilder.AddPaymentProvider<MollieClientFactory>();

            return paymentProviderFactoryBuilder.Build();
        }

        #endregion Construction and Destructions
    }
}
