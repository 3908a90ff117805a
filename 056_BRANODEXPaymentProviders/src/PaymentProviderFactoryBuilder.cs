/*
 * Gathers provider registrations into one service collection and key map, then builds a factory
 * over both. Each added provider type is instantiated once so it can report its key and display
 * name and register its own services.
 */
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Collections.Generic;

namespace BRANODEX.PaymentProviders
{
    public class PaymentProviderFactoryBuilder : IPaymentProviderFactoryBuilder
    {
        private readonly ServiceCollection _services = new ServiceCollection();
        private readonly Dictionary<string, (string name, Type type)> _providers = new Dictionary<string, (string name, Type type)>();

        public IPaymentProviderFactoryBuilder AddPaymentProvider<TPaymentProviderClientFactory>() where TPaymentProviderClientFactory : class, IPaymentProviderClientFactory, new()
        {
            var paymentProvider = new TPaymentProviderClientFactory();
            // Adding a second provider with the same Name replaces the map entry, but services
            // registered for the first provider stay in the collection.
            _providers[paymentProvider.Name] = (paymentProvider.DisplayName, typeof(TPaymentProviderClientFactory));
            paymentProvider.ConfigureServices(_services);
            _services.AddTransient<TPaymentProviderClientFactory>();
            return this;
        }

        public IPaymentProviderFactory Build()
        {
            return new PaymentProviderFactory(_services.BuildServiceProvider(), _providers);
        }
    }
}
