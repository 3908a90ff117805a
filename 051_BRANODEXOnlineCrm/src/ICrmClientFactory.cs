namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a factory that creates CRM-clients.
    /// </summary>
    public interface ICrmClientFactory
    {
        /// <summary>
        /// Creates a new CRM-client.
        /// </summary>
        /// <param name="licenseeNumber">
        /// The licensee number for whom the CRM-client is being created.
        /// </param>
        /// <returns>
        /// A new CRM-client for the licensee specified by <paramref name="licenseeNumber"/>.
        /// </returns>
        ICrmClient CreateClient(string licenseeNumber);
    }
}
