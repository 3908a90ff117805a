/*
 * Exposes identity server settings through one call that returns an IConfiguration.
 */
namespace BRANODEX.IdentityModel
{
    public interface IConfigurationProvider
    {
        IConfiguration GetConfiguration();
    }
}
