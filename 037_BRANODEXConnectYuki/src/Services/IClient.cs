using System.Collections.Generic;

namespace BRANODEX.Connect.Yuki.Services
{
    /// <summary>
    /// Methods here take no session ID or access key, so an implementation must hold its own
    /// sign-in; administrationId picks which administration to read.
    /// </summary>
    public interface IClient
    {
        /// <summary>
        /// Get administrations for this account
        /// </summary>
        Administrations GetAdministrations();

        /// <summary>
        /// Get account balance
        /// </summary>
        GLAccountBalance GetAccountBalance(string administrationId, System.DateTime transactionDate);

        /// <summary>
        /// Get list of RGS to Yuki account mappings
        /// </summary>
        IEnumerable<RgsMapping> GetRgsMappings(string administrationId);
    }
}
