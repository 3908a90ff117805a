/*
 * Maps a registered provider key to a client: each key holds a display name and a client-factory
 * type, which is resolved from the service provider and asked to build a client with the given
 * settings. Listing all factories resolves each registered type the same way.
 */
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;

namespace BRANODEX.PaymentProviders
{
    public class PaymentProviderFactory : IPaymentProviderFactory
    {
        private readonly IServiceProvider _serviceProvider;
        private readonly IDictionary<string, (string name, Type paymentProviderFactoryType)> _providers;

        public PaymentProviderFactory(IServiceProvider serviceProvider, IDictionary<string, (string name, Type paymentProviderFactoryType)> providers)
        {
            _serviceProvider = serviceProvider ?? throw new ArgumentNullException(nameof(serviceProvider));
            _providers = providers ?? throw new ArgumentNullException(nameof(providers));
        }

        public IPaymentProviderClient CreateClient(string name, ISettingAccessor settings)
        {
            // An unknown key throws ArgumentException instead of returning null.
            var paymentProvider = _providers.TryGetValue(name, out var value)
                ? value
                : throw new ArgumentException($"Provider {name} is not registered.", nameof(name));
            // GetService yields null for an unregistered type, which becomes
            // InvalidOperationException naming the display name; a resolved object that is not a
            // client factory fails the cast instead.
            var factory = (IPaymentProviderClientFactory)_serviceProvider.GetService(paymentProvider.paymentProviderFactoryType) ?? throw new InvalidOperationException($"Payment Provider {paymentProvider.name} could not be resolved.");
            return factory.CreateClient(_serviceProvider, settings);
        }

        public IEnumerable<IPaymentProviderClientFactory> GetPaymentProviderClientFactories()
        {
            // Because of yield, each type is resolved only as the caller iterates, so a failing
            // type throws mid-enumeration after earlier factories were already returned.
            foreach (var provider in _providers)
            {
                var factory = (IPaymentProviderClientFactory)_serviceProvider.GetService(provider.Value.paymentProviderFactoryType) ?? throw new InvalidOperationException($"Payment Provider {provider.Value.name} could not be resolved.");
                yield return factory;
            }
        }
    }
}
