/*
 * Builds an invoker whose client factory comes from a new service collection with AddHttpClient
 * registered. Every Create call builds its own provider, and the configuration is only
 * null-checked.
 */
using Microsoft.Extensions.DependencyInjection;
using System;

namespace BRANODEX.IdentityModel
{
    public class HttpClientMessageInvokerFactory : IMessageInvokerFactory
    {
        public IMessageInvoker Create(IIdentityModelConfiguration configuration)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException(nameof(configuration));
            }

            ServiceCollection serviceCollection = new ServiceCollection();
            serviceCollection.AddHttpClient();
            var serviceProvider = serviceCollection.BuildServiceProvider();
            return new HttpClientMessageInvoker(serviceProvider.GetRequiredService<System.Net.Http.IHttpClientFactory>());
        }
    }
}
