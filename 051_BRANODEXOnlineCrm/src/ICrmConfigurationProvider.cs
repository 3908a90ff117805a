namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of <see cref="ICrmConfiguration"/>.
    /// </summary>
    public interface ICrmConfigurationProvider
    {
        /// <summary>
        /// Gets the CRM configuration per licensee number.
        /// </summary>
        /// <param name="licenseeNumber">
        /// The licensee number for whom the configuration applies.
        /// </param>
        /// <returns>The CRM configuration.</returns>
        ICrmConfiguration GetConfiguration(string licenseeNumber);
    }
}
