/*
 * Defines a contract whose one method supplies an IConfiguration (URI and scope).
 */
namespace BRANODEX.Online.Portal
{
    public interface IConfigurationProvider
    {
        IConfiguration GetConfiguration();
    }
}
