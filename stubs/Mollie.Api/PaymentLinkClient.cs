// Stand-in for the Mollie.Api package (Mollie.Api.Client): PaymentLinkClient, IPaymentLinkClient and
// MollieApiException. No request leaves the machine: links are kept in this process, every link
// stays unpaid unless a test marks it paid with MarkPaid, and a key that is not a Mollie API key
// (test_... or live_...) is refused as the API refuses it.
using System;
using System.Collections.Concurrent;
using System.Net.Http;
using System.Threading.Tasks;
using Mollie.Api.Models;
using Mollie.Api.Models.PaymentLink.Request;
using Mollie.Api.Models.PaymentLink.Response;

namespace Mollie.Api.Client.Abstract
{
    public interface IPaymentLinkClient
    {
        Task<PaymentLinkResponse> CreatePaymentLinkAsync(PaymentLinkRequest paymentLinkRequest);

        Task<PaymentLinkResponse> GetPaymentLinkAsync(string paymentLinkId, bool testmode = false);
    }
}

namespace Mollie.Api.Client
{
    public class MollieApiException : Exception
    {
        public MollieApiException(string message) : base(message)
        {
        }
    }

    public class PaymentLinkClient : Abstract.IPaymentLinkClient
    {
        private static readonly ConcurrentDictionary<string, (bool testmode, PaymentLinkResponse link)> Links = new ConcurrentDictionary<string, (bool, PaymentLinkResponse)>();

        private readonly string _apiKey;

        public PaymentLinkClient(string apiKey, HttpClient httpClient = null)
        {
            _apiKey = apiKey;
        }

        public Task<PaymentLinkResponse> CreatePaymentLinkAsync(PaymentLinkRequest paymentLinkRequest)
        {
            var testmode = Authenticate();
            if (paymentLinkRequest?.Amount == null || string.IsNullOrEmpty(paymentLinkRequest.Description))
            {
                throw new MollieApiException("The amount and the description are required.");
            }

            if ((decimal)paymentLinkRequest.Amount <= 0m)
            {
                throw new MollieApiException("The amount is lower than the minimum.");
            }

            var id = "pl_" + Guid.NewGuid().ToString("N").Substring(0, 10);
            var link = new PaymentLinkResponse
            {
                Id = id,
                Description = paymentLinkRequest.Description,
                Amount = new Amount(paymentLinkRequest.Amount.Currency, (decimal)paymentLinkRequest.Amount),
                CreatedAt = DateTime.UtcNow,
                ExpiresAt = paymentLinkRequest.ExpiresAt,
                Links = new PaymentLinkResponseLinks { PaymentLink = new UrlLink { Href = "https://paymentlink.mollie.com/payment/" + id.Substring(3) + "/" } },
            };
            Links[id] = (testmode, link);
            return Task.FromResult(link);
        }

        public Task<PaymentLinkResponse> GetPaymentLinkAsync(string paymentLinkId, bool testmode = false)
        {
            Authenticate();
            if (paymentLinkId == null || !Links.TryGetValue(paymentLinkId, out var entry) || entry.testmode != testmode)
            {
                throw new MollieApiException($"No payment link exists with token {paymentLinkId}.");
            }

            return Task.FromResult(entry.link);
        }

        /// <summary>
        /// Marks a link as paid; only a test calls this.
        /// </summary>
        public static void MarkPaid(string paymentLinkId)
        {
            Links[paymentLinkId].link.PaidAt = DateTime.UtcNow;
        }

        /// <summary>
        /// True for a test key, false for a live key; any other key is refused.
        /// </summary>
        private bool Authenticate()
        {
            if (string.IsNullOrEmpty(_apiKey) || !(_apiKey.StartsWith("test_") || _apiKey.StartsWith("live_")) || _apiKey.Length < 30)
            {
                throw new MollieApiException("Missing authentication, or failed to authenticate");
            }

            return _apiKey.StartsWith("test_");
        }
    }
}
