/*
 * Maps an environment name to the base URI and encrypted API key that Configuration carries,
 * choosing between exactly two fixed endpoints.
 */
using System;
using BRANODEX.Configuration;

namespace BRANODEX.Kvk
{
  public class ConfigurationProvider : IConfigurationProvider
  {
    public string Environment { get; }
    
    public ConfigurationProvider(string environment)
    {
      if(string.IsNullOrEmpty(environment))
      {
        throw new ArgumentNullException(nameof(environment));
      }

      Environment = environment;
    }

    public IConfiguration GetConfiguration()
    {
      // The name is compared after lowercasing, so "Test" or "TEST" selects the test endpoint.
      // Every other value, such as "Production" or a misspelling, selects production.
      if(Environment.ToLowerInvariant() == "test")
      {
        return new Configuration(new Uri("https://api.kvk.nl/test/api/"), "<ENCRYPTED_TEST_API_KEY>");
      }
      else
      {
        return new Configuration(new Uri("https://api.kvk.nl/api/"), "<ENCRYPTED_PRODUCTION_API_KEY>");
      }
    }
  }
}
