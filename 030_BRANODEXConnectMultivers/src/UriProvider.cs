using System;
using System.Globalization;

namespace BRANODEX.Connect.Multivers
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

        public Uri GetSessionInfoUri() => new Uri(BaseUri, "api/SessionInfo");

        public Uri GetAdministrationsUri() => new Uri(BaseUri, "api/AdministrationInfoList");

        /// <summary>
        /// The balance per ledger account of the administration, for the fiscal year up to and including the period.
        /// </summary>
        public Uri GetTrialBalanceUri(String administration, Int32 fiscalYear, Int32 period)
        {
            if (String.IsNullOrEmpty(administration)) throw new ArgumentNullException(nameof(administration));

            return new Uri(BaseUri, String.Format(CultureInfo.InvariantCulture, "api/{0}/TrialBalanceInfoList?fiscalYear={1}&periodTo={2}", Uri.EscapeDataString(administration), fiscalYear, period));
        }
    }
}
