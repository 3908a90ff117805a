using System;
using System.ServiceModel;
using BRANODEX.Connect.IMuisOnline.Service;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// Opens sessions on the iMUIS Online web service with the partner key of this software and the
    /// environment code of the customer.
    /// </summary>
    internal class ServiceClient : IServiceClient
    {
        private const string PartnerKey = "<partner-key>";

        public ServiceClient(Uri endpoint)
        {
            Endpoint = endpoint ?? throw new ArgumentNullException(nameof(endpoint));
        }

        private Uri Endpoint { get; }

        public Session CreateSession(string environmentCode)
        {
            if (string.IsNullOrEmpty(environmentCode)) throw new ArgumentNullException(nameof(environmentCode));

            var binding = new BasicHttpBinding(Endpoint.Scheme == Uri.UriSchemeHttps ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None)
            {
                MaxReceivedMessageSize = int.MaxValue
            };
            var client = new ws1_xmlSoapClient(binding, new EndpointAddress(Endpoint));

            string sessionId = null;
            string error = null;
            // Login failures arrive as a false result with a message, not as a SOAP fault.
            if (!client.Login(PartnerKey, environmentCode, ref sessionId, ref error))
            {
                ((IDisposable)client).Dispose();
                throw new ServiceClientException(error);
            }
            return new Session(client, PartnerKey, environmentCode, sessionId);
        }
    }
}
