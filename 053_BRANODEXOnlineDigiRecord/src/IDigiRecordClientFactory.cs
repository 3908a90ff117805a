using System.Security.Cryptography.X509Certificates;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a factory that is capable of creating DigiRecord clients.
    /// </summary>
    public interface IDigiRecordClientFactory
    {
        /// <summary>
        /// Create an instance of a <see cref="IDigiRecordClient"/> using the specified licensee number.
        /// </summary>
        /// <param name="licenseeNumber">the licensee number to use (required).</param>
        /// <returns>the digirecord client instance.</returns>
        IDigiRecordClient CreateClient(string licenseeNumber);
    }
}
