/*
 * Declares a lookup returning the CRM URL and scope for a given licensee number.
 */
namespace BRANODEX.Online.Crm
{
    public interface IConfigurationProvider
    {
        IConfiguration GetConfiguration(string licenseeNumber);
    }
}
