using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an external resource.
    /// </summary>
    public interface IExternalResource
    {
        /// <summary>
        /// Identifier.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Displayname.
        /// </summary>
        string DisplayName { get; set; }

        /// <summary>
        /// Url.
        /// </summary>
        Uri Uri { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }
    }
}
