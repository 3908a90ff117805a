using System;
using System.Net.Http.Headers;
using Microsoft.Extensions.DependencyInjection;

namespace BRANODEX.Online.Portal
{
    /// <summary>
    /// Provides extensions for setting up services in an <see cref="IServiceCollection" />.
    /// </summary>
    public static class ServiceCollectionExtensions
    {
        /// <summary>
        /// Registers the named <c>HttpClient</c> "Portal" that asks for JSON, API version 1.0.
        /// </summary>
        public static IServiceCollection AddPortalHttpClient(this IServiceCollection services)
        {
            if (services == null)
            {
                throw new ArgumentNullException(nameof(services));
            }

            services.AddHttpClient("Portal", httpClient =>
            {
                httpClient.DefaultRequestHeaders.Accept.Clear();
                httpClient.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
                httpClient.DefaultRequestHeaders.Add("X-Requested-With", "XMLHttpRequest");
                httpClient.DefaultRequestHeaders.Add("api-version", "1.0");
            });
            return services;
        }
    }
}
