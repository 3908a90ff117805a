using System;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents the DigiRecord configuration for a Relation.
    /// </summary>
    public interface IDigiRecordConfiguration
    {
        /// <summary>
        /// Gets the DigiRecord Client API url.
        /// </summary>
        Uri Uri { get; }

        /// <summary>
        /// Gets the scope for OAuth client_credentials authorization type.
        /// </summary>
        string Scope { get; }
    }
}
