/*
 * Creates and fetches Mollie payment links and maps the library's responses to the
 * provider-neutral PaymentLink. The constructor picks the API key once, based on the test-mode
 * setting. The synchronous methods wrap the async ones.
 */
using BRANODEX.Configuration;
using BRANODEX.PaymentProviders.Abstractions;
using System;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.PaymentProviders.Mollie
{
	public class PaymentLinkManager: IPaymentLinkManager, IPaymentLinkProvider
	{
		private readonly ISettingAccessor _settings;
		private readonly global::Mollie.Api.Client.Abstract.IPaymentLinkClient _client;

		public PaymentLinkManager(HttpClient httpClient, ISettingAccessor settings)
		{
			if (httpClient == null)
				throw new ArgumentNullException(nameof(httpClient));
			_settings = settings ?? throw new ArgumentNullException(nameof(settings));

			// TestMode defaults to false, so the live key is used unless the setting is true. A
			// missing key comes back as null and is passed to the library unchanged.
			var apiKey = _settings.IsTestMode() ? _settings.GetTestApiKey() : _settings.GetApiKey();
			_client = new global::Mollie.Api.Client.PaymentLinkClient(apiKey, httpClient);
		}

		#region IPaymentLinkManager Implementation

		public async Task<PaymentLink> GetPaymentLinkAsync(string paymentLinkId, CancellationToken cancellationToken = default)
		{
			bool testmode = _settings.IsTestMode();
			// The test-mode flag is read on each call and passed with the fetch. Creation passes
			// no such flag.
			var response = await _client.GetPaymentLinkAsync(paymentLinkId, testmode);

			return response.ToPaymentLink();
		}

        public PaymentLink GetPaymentLink(string paymentLinkId)
        {
            // Runs the async version on the thread pool and blocks the caller until it finishes.
            // GetAwaiter().GetResult() rethrows the original exception rather than an
            // AggregateException.
            return Task.Run(async () => await GetPaymentLinkAsync(paymentLinkId)).GetAwaiter().GetResult();
        }

        public async Task<PaymentLink> CreatePaymentLinkAsync(decimal amount, string currency, string description, DateTime? expiresAt = default)
		{
			try
			{
				var request = new global::Mollie.Api.Models.PaymentLink.Request.PaymentLinkRequest()
				{
					Description = description,
					Amount = new global::Mollie.Api.Models.Amount(currency, amount),
					ExpiresAt = expiresAt,
				};
                var response = await _client.CreatePaymentLinkAsync(request);

                return response.ToPaymentLink();

            }
			catch (global::Mollie.Api.Client.MollieApiException ae) when (ae.Message.IndexOf("No suitable payment methods found", StringComparison.OrdinalIgnoreCase) != -1)
			{
				// Asks the user to check that the payment methods are active and approved at
				// Mollie, and keeps the library exception as the inner exception.
				throw new PaymentProviderException(
					$"Kon geen geschikte betaalmethode vinden." + Environment.NewLine +
					Environment.NewLine +
					"Controleer of de betaalmethoden bij Mollie zowel actief als goedgekeurd zijn en probeer het nogmaals.", ae);
			}
			catch (global::Mollie.Api.Client.MollieApiException ae)
			{
				// Any other API error is rewrapped with the library message after a blank line.
				// Exceptions of other types propagate unchanged.
				throw new PaymentProviderException(
					$"Fout bij aanmaken betaallink:" + Environment.NewLine +
					Environment.NewLine +
					ae.Message, ae);

			}
		}

        public PaymentLink CreatePaymentLink(decimal amount, string currency, string description, DateTime? expiresAt = null)
        {
            return Task.Run(async () => await CreatePaymentLinkAsync(amount, currency, description, expiresAt)).GetAwaiter().GetResult();
        }
        #endregion IPaymentLinkManager Implementation
    }
}
