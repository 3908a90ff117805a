using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.PaymentProviders.Abstractions
{
    public interface IPaymentLinkProvider
    {
        PaymentLink GetPaymentLink(string paymentLinkId);

        Task<PaymentLink> GetPaymentLinkAsync(string paymentLinkId, CancellationToken cancellationToken = default);
    }
}
