using BRANODEX.Configuration;
using Microsoft.Extensions.DependencyInjection;
using System;

namespace BRANODEX.PaymentProviders
{
    /// <summary>
    /// One payment provider: its name, the services it needs and the clients it makes from an
    /// account's settings.
    /// </summary>
    public interface IPaymentProviderClientFactory
    {
        string Name { get; }

        string DisplayName { get; }

        void ConfigureServices(IServiceCollection services);

        IPaymentProviderClient CreateClient(IServiceProvider serviceProvider, ISettingAccessor settings);
    }
}
