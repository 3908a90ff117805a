using BRANODEX.PaymentProviders.Abstractions;

namespace BRANODEX.PaymentProviders
{
    public interface IPaymentProviderClient
    {
        IPaymentLinkManager PaymentLinks { get; }
    }
}
