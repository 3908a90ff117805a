using System;
using System.Threading.Tasks;

namespace BRANODEX.PaymentProviders.Abstractions
{
    public interface IPaymentLinkManager : IPaymentLinkProvider
    {
        PaymentLink CreatePaymentLink(decimal amount, string currency, string description, DateTime? expiresAt = null);

        Task<PaymentLink> CreatePaymentLinkAsync(decimal amount, string currency, string description, DateTime? expiresAt = default);
    }
}
