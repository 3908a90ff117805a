using System;
using System.Globalization;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// Builds the request addresses relative to the API base address, which must end with a slash.
    /// </summary>
    public class UriProvider
    {
        public UriProvider(Uri baseUri)
        {
            BaseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
        }

        protected Uri BaseUri { get; }

        public Uri GetAdministrationsUri()
        {
            return new Uri(BaseUri, "administrations");
        }

        /// <summary>
        /// The ledgers of the book year grouped per account and period, from the opening (period 0) up to
        /// and including the given period.
        /// </summary>
        public Uri GetLedgersGroupedUri(int bookYear, int bookPeriod)
        {
            return new Uri(BaseUri, string.Format(CultureInfo.InvariantCulture, "ledgers/grouped?bookyear={0}&bookperiodfrom=0&bookperiodto={1}", bookYear, bookPeriod));
        }
    }
}
