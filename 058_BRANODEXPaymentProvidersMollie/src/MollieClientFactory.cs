/*
 * Registers a named HttpClient for Mollie and later builds a client from that registration plus
 * the caller's settings. ConfigureServices must run at startup before CreateClient, because
 * CreateClient resolves IHttpClientFactory and asks for the client by the same name.
 */
using System;

using System.Net.Http;
using Microsoft.Extensions.DependencyInjection;
using BRANODEX.Configuration;
using BRANODEX.PaymentProviders.Abstractions;

namespace BRANODEX.PaymentProviders.Mollie
{
	public class MollieClientFactory : IPaymentProviderClientFactory
	{
		public string Name => "Mollie";
		public string DisplayName => "Mollie";

		public void ConfigureServices(IServiceCollection services)
		{
			services.AddHttpClient<MollieClient>(Name);
		}

		public IPaymentProviderClient CreateClient(IServiceProvider serviceProvider, ISettingAccessor settings)
		{
			if (serviceProvider == null)
				throw new ArgumentNullException(nameof(serviceProvider));
			if (settings == null)
				throw new ArgumentNullException(nameof(settings));

			var factory = serviceProvider.GetRequiredService<IHttpClientFactory>();
			// Reusing Name here selects the named registration made in ConfigureServices, so the
			// client gets that configuration.
			var client = factory.CreateClient(Name);
            return new MollieClient(client, settings);
		}   
	}
}
