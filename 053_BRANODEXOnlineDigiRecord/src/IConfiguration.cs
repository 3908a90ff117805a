using System;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Settings for one licensee: the service address and the access scope requested for it.
    /// </summary>
    public interface IConfiguration
    {
        /// <summary>
        /// Where my services living.
        /// </summary>
        Uri Uri { get; }

        /// <summary>
        /// What can i do with them.
        /// </summary>
        String Scope { get; }
    }
}
