using Microsoft.Extensions.DependencyInjection;
using BRANODEX.Configuration;
using System.Net;
using System.Net.Http;

namespace BRANODEX.Kvk
{
  public class KvkClientFactory : IKvkClientFactory
  {
    /// <summary>
    /// Built once per factory instance together with its own service provider. Every client from
    /// this factory shares the handler pipeline and its certificate validator.
    /// </summary>
    private IHttpClientFactory _httpClientFactory;
    private IConfiguration _configuration;

    /// <summary>
    /// Create a KvkClient
    /// </summary>
    /// <returns><see cref="IKvkClient"/></returns>
    public IKvkClient CreateClient()
    {
      // This sets a process-wide value on every CreateClient call, limiting all
      // ServicePointManager-based connections in the process to TLS 1.2.
      ConfigureSecurityProtocol();
      var httpClient = GetHttpClientFactory().CreateClient("kvk");

      var uriProvider = new UriProvider(GetConfiguration().Uri);

      return new KvkClient(httpClient, uriProvider);
    }

    private IHttpClientFactory GetHttpClientFactory()
    {
      if(_httpClientFactory == null)
      {
        var configuration = GetConfiguration();

        var certificateValidator = new CertificateValidator(new CertificateProvider());
        
        var services = new ServiceCollection();
        services.AddKvkHttpClient(configuration, certificateValidator);
        
        var provider = services.BuildServiceProvider();

        _httpClientFactory = provider.GetRequiredService<IHttpClientFactory>();
      }

      return _httpClientFactory;
    }

    private IConfiguration GetConfiguration()
    {
      if(_configuration == null)
      {
        // The environment comes from the server setting "BRANODEX.Kvk.Environment" and defaults to
        // "Production". It is read once per factory, so a changed setting needs a new factory.
        var configurationProvider = new ConfigurationProvider(ConfigService.Current.ServerSettings.ValueOf<string>("BRANODEX.Kvk.Environment", "Production"));

        _configuration = configurationProvider.GetConfiguration();
      }

      return _configuration;
    }

    /// <summary>
    /// TLS 1.2 support
    /// </summary>
    private static void ConfigureSecurityProtocol()
    {
      ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
    }
  }
}
