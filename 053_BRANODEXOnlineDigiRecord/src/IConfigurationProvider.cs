/*
 * Declares one lookup from a licensee number to its service configuration.
 */
namespace BRANODEX.Online.DigiRecord
{
    public interface IConfigurationProvider
    {
        #region Methods

        IConfiguration GetConfiguration(string licenseeNumber);

        #endregion
    }
}
