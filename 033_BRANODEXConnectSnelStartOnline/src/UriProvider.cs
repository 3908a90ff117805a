/*
 * Builds SnelStart API request addresses relative to a base address: an owned-relations query and
 * a column balance report for a date range.
 */
using System;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class UriProvider
    {
        public UriProvider(Uri baseUri)
        {
            BaseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
        }

        private Uri BaseUri { get; }

        public Uri GetOwnedRelationsUri() => new Uri(BaseUri, @"relaties?$filter=Relatiesoort/any(r:r eq 'Eigen')");

        /// <summary>
        /// Dates are formatted year-month-day with dashes, and the time of day is dropped.
        /// </summary>
        public Uri GetColumnBalanceUri(DateTime startDate, DateTime endDate) => new Uri(BaseUri, $@"rapportages/kolommenbalans?start={startDate:yyyy-MM-dd}&end={endDate:yyyy-MM-dd}");
    }
}
