/*
 * Returns the issuer configuration through a single parameterless getter.
 */
namespace BRANODEX.IdentityModel
{
    public interface IIdentityModelConfigurationProvider
    {
        IIdentityModelConfiguration GetConfiguration();
    }
}
