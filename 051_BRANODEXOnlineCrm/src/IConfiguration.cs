using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Settings for one licensee; each licensee may point to its own CRM instance and
    /// authentication scope.
    /// </summary>
    public interface IConfiguration
    {
        /// <summary>
        /// Gets URL to BRANODEX Online CRM instance for particular licensee
        /// </summary>
        Uri Uri { get; }

        /// <summary>
        /// Gets authentication scope for BRANODEX Online CRM for particular licensee
        /// </summary>
        string Scope { get; }
    }
}
