namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a provider of <see cref="IDigiRecordConfiguration"/>.
    /// </summary>
    public interface IDigiRecordConfigurationProvider
    {
        /// <summary>
        /// Gets the DigiRecord Client API configuration for a given licensee number.
        /// </summary>
        /// <param name="licenseeNumber">the licensee number (required).</param>
        /// <returns>the configuration.</returns>
        IDigiRecordConfiguration GetConfiguration(string licenseeNumber);
    }
}
