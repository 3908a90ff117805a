namespace BRANODEX.Connect.Visma.Services
{
    using System;

    /// <summary>
    /// Builds request URIs for the accounting API, each resolved relative to one base URI.
    /// </summary>
    public class UriProvider
    {
        public UriProvider(Uri baseUri)
        {
            // A null base would only fail later inside every Uri constructor, so it is rejected
            // here.
            BaseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
        }

        protected Uri BaseUri { get; }

        public Uri GetUsersUri(int pageNumber, int pageSize)
        {
            // The relative path has no leading slash, so it is appended after the last segment of
            // the base; a base without a trailing slash loses its last segment.
            return new Uri(BaseUri, $"v2/users?$page={pageNumber}&$pagesize={pageSize}");
        }

        public Uri GetCompanyNameUri()
        {
            return new Uri(BaseUri, "v2/companysettings?$select=Name");
        }

        /// <summary>
        /// Returns an Uri that represents the endpoint for accessing Accounts.
        /// </summary>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">
        /// The page size.
        /// <see href="https://developer.vismaonline.com/docs/accounting-api-filtering-sorting-and-pagination#section-pagesize" />
        /// </param>
        public Uri GetAccountsUri(int pageNumber, int pageSize)
        {
            return new Uri(BaseUri, $"v2/accounts?$page={pageNumber}&$pagesize={pageSize}");
        }

        /// <summary>
        /// Returns an Uri that represents the endpoint for accessing AccountBalances.
        /// </summary>
        /// <param name="endDate">The end date.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">
        /// The page size.
        /// <see href="https://developer.vismaonline.com/docs/accounting-api-filtering-sorting-and-pagination#section-pagesize" />
        /// </param>
        /// <remarks>
        /// The result will only contain accounts with a balance not equal to 0.
        /// </remarks>
        public Uri GetAccountBalancesUri(DateTime endDate, int pageNumber, int pageSize)
        {
            // The date is written as yyyy-MM-dd in the path; page and page size are inserted as
            // given, with no range check.
            return new Uri(BaseUri, $"v2/accountbalances/{endDate:yyyy-MM-dd}?$filter=Balance ne 0&$page={pageNumber}&$pagesize={pageSize}");
        }
    }
}
