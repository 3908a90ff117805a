using System;
using System.ServiceModel;
using BRANODEX.Connect.Yuki.Services.Accounting;
using BRANODEX.Connect.Yuki.Services.AccountingInfo;

namespace BRANODEX.Connect.Yuki.Services
{
    /// <summary>
    /// Signs in on the Yuki web services with an access key.
    /// </summary>
    internal class ClientFactory : IClientFactory
    {
        public ClientFactory(Uri accountingUri, Uri accountingInfoUri)
        {
            AccountingUri = accountingUri ?? throw new ArgumentNullException(nameof(accountingUri));
            AccountingInfoUri = accountingInfoUri ?? throw new ArgumentNullException(nameof(accountingInfoUri));
        }

        private Uri AccountingUri { get; }
        private Uri AccountingInfoUri { get; }

        /// <summary>
        /// A key the service does not know gives no session; that raises UnauthorizedAccessException.
        /// </summary>
        public IClient CreateClient(string accessKey)
        {
            if (string.IsNullOrEmpty(accessKey)) throw new ArgumentNullException(nameof(accessKey));

            var accounting = new AccountingSoapClient(CreateBinding(AccountingUri), new EndpointAddress(AccountingUri));
            var accountingInfo = new AccountingInfoSoapClient(CreateBinding(AccountingInfoUri), new EndpointAddress(AccountingInfoUri));
            var sessionId = accounting.Authenticate(accessKey);
            if (string.IsNullOrEmpty(sessionId))
            {
                throw new UnauthorizedAccessException("Yuki heeft de toegangssleutel niet geaccepteerd.");
            }
            return new Client(accounting, accountingInfo, sessionId);
        }

        private static BasicHttpBinding CreateBinding(Uri uri)
        {
            return new BasicHttpBinding(uri.Scheme == Uri.UriSchemeHttps ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None)
            {
                MaxReceivedMessageSize = int.MaxValue
            };
        }
    }
}
