/*
 * Registers the named "kvk" HttpClient that KvkClientFactory later creates. Each client gets a
 * 30-second timeout, a JSON Accept header and an apikey header holding the decrypted key from the
 * configuration. Its primary handler hands server certificate checks to the given validator, so
 * every request made through the client goes through CertificateValidator.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using Microsoft.Extensions.DependencyInjection;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.Kvk
{
  internal static class HttpClientExtensions
  {
    public static void AddKvkHttpClient(this IServiceCollection services, IConfiguration configuration, ICertificateValidator certificateValidator)
    {
      if(services == null)
      {
        throw new ArgumentNullException(nameof(services));
      }

      if(configuration == null)
      {
        throw new ArgumentNullException(nameof(configuration));
      }

      if(certificateValidator == null)
      {
        throw new ArgumentNullException(nameof(certificateValidator));
      }

      // This name must equal the one passed to CreateClient in KvkClientFactory. The configure
      // delegate runs for each client the factory creates, so the key is decrypted again each
      // time.
      services.AddHttpClient("kvk", client =>
      {
        client.Timeout = TimeSpan.FromSeconds(30);
        client.AddJsonAcceptContentType();
        client.AddApiKey(configuration);
      }).ConfigurePrimaryHttpMessageHandler(() => new HttpClientHandler
      {
        ServerCertificateCustomValidationCallback = certificateValidator.ValidateCertificate
      });
    }

    private static void AddApiKey(this HttpClient httpClient, IConfiguration configuration)
    {
      if(httpClient == null)
      {
        throw new ArgumentNullException(nameof(httpClient));
      }

      if (configuration == null)
      {
        throw new ArgumentNullException(nameof(configuration));
      }

      if (string.IsNullOrEmpty(configuration.ApiKey))
      {
        throw new InvalidOperationException("API Key Not Configured");
      }

      // The configuration holds the key in encrypted form; only the decrypted value is sent, in a
      // header named apikey.
      var apiKey = EncryptionService.DecryptString(configuration.ApiKey);

      httpClient.DefaultRequestHeaders.Add("apikey", apiKey);
    }

    private static void AddJsonAcceptContentType(this HttpClient httpClient)
    {
      if(httpClient == null)
      {
        throw new ArgumentNullException(nameof(httpClient));
      }

      // The Accept header is sent as application/json; charset=utf-8.
      var mediaTypeWithQualityHeaderValue = new MediaTypeWithQualityHeaderValue("application/json") { CharSet = "utf-8" };

      httpClient.DefaultRequestHeaders.Accept.Add(mediaTypeWithQualityHeaderValue);
    }
  }
}
