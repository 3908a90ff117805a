/*
 * Plain data holder for a named link to an outside resource, stored as a Uri with a creation time.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class ExternalResource : IExternalResource
    {
        #region Properties

        public Guid Id { get; set; }

        public string DisplayName { get; set; }

        public Uri Uri { get; set; }

        public DateTimeOffset Created { get; set; }
        #endregion
    }
}
