using System;

namespace BRANODEX.Online.Portal
{
    /// <summary>
    /// Contract for portal client settings; exposes the service address and access scope, with no
    /// guarantee here that either value is non-null.
    /// </summary>
    public interface IConfiguration
    {
        /// <summary>
        ///     Gets the URI.
        /// </summary>
        /// <value>
        ///     The URI.
        /// </value>
        Uri Uri { get; }

        /// <summary>
        ///     Gets the scope.
        /// </summary>
        /// <value>
        ///     The scope.
        /// </value>
        string Scope { get; }
    }
}
