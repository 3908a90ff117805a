using System;
using System.Net;
using System.Net.Http;
using Microsoft.Extensions.DependencyInjection;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Provides extensions for setting up services in an <see cref="IServiceCollection" />.
    /// </summary>
    public static class ServiceCollectionExtensions
    {
        /// <summary>
        /// Registers the named <c>HttpClient</c> "DigiRecord": JSON, API version 1.0, cookies kept,
        /// redirects followed by <see cref="RedirectHandler"/>.
        /// </summary>
        public static IServiceCollection AddDigiRecordHttpClient(this IServiceCollection services)
        {
            if (services == null)
            {
                throw new ArgumentNullException(nameof(services));
            }

            services.AddHttpClient("DigiRecord", httpClient =>
            {
                httpClient.SetAcceptJsonContentTypeHeader();
                httpClient.SetRequestedWithHeader();
                httpClient.SetApiVersionHeader("1.0");
            })
            .ConfigurePrimaryHttpMessageHandler(() => new HttpClientHandler
            {
                AllowAutoRedirect = false,
                UseCookies = true,
                CookieContainer = new CookieContainer()
            })
            .AddHttpMessageHandler(() => new RedirectHandler());
            return services;
        }
    }
}
