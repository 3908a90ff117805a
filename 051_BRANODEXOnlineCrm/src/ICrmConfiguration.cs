using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents CRM-module configuration.
    /// </summary>
    public interface ICrmConfiguration
    {
        /// <summary>
        /// The url of the CRM webservice.
        /// </summary>
        Uri Uri { get; }

        /// <summary>
        /// The scope for authentication.
        /// </summary>
        string Scope { get; }
    }
}
