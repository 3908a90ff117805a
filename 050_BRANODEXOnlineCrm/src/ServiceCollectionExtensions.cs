using System;
using System.Net;
using System.Net.Http;
using Microsoft.Extensions.DependencyInjection;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides extensions for setting up services in an <see cref="IServiceCollection" />.
    /// </summary>
    public static class ServiceCollectionExtensions
    {
        /// <summary>
        /// Registers CRM's <c>HttpClient</c> based objects.
        /// </summary>
        /// <param name="services">The <c>IServiceCollection</c> to add services to.</param>
        /// <returns>The <c>IServiceCollection</c> so that additional calls can be chained.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public static IServiceCollection AddCrmHttpClient(this IServiceCollection services)
        {
            if (services == null)
            {
                throw new ArgumentNullException(nameof(services));
            }

            // The name "Crm" is the key under which this configured client is later requested from
            // the HTTP client factory.
            services.AddHttpClient("Crm", (serviceProvider, httpClient) =>
            {
                httpClient.SetAcceptJsonContentTypeHeader();
                httpClient.SetRequestedWithHeader();
                httpClient.SetApiVersionHeader("1.0");
            })
            .ConfigurePrimaryHttpMessageHandler((serviceProvider) =>
            {
                // Cookies are kept so that the session cookies set during the login redirects are
                // sent back on later requests.
                return new HttpClientHandler
                {
                    AllowAutoRedirect = false,
                    UseCookies = true,
                    CookieContainer = new CookieContainer()
                };
            }).AddHttpMessageHandler(() =>
            {
                // RedirectHandler sits above the primary handler, so it sees the raw 301 and 302
                // responses that the primary handler no longer follows.
                return new RedirectHandler();
            });
            return services;
        }
    }
}
