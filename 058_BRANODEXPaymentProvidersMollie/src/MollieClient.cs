using System;
using System.Net.Http;
using BRANODEX.Configuration;
using BRANODEX.PaymentProviders.Abstractions;

namespace BRANODEX.PaymentProviders.Mollie
{
	/// <summary>
	/// The Mollie client of one payment provider account: its settings choose the API key.
	/// </summary>
	public class MollieClient : IPaymentProviderClient
	{
		public MollieClient(HttpClient httpClient, ISettingAccessor settings)
		{
			PaymentLinks = new PaymentLinkManager(httpClient, settings);
		}

		public IPaymentLinkManager PaymentLinks { get; }
	}
}
