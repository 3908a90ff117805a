/*
 * Opens sessions with the bookkeeping SOAP service. Each call builds a new HTTPS client, opens a
 * session with the user name and both security codes, and turns an error reply into a
 * ServiceClientException. On success the client and session id are handed to a Session, which owns
 * the client from then on.
 */
using System;
using System.ServiceModel;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  internal class ServiceClient : IServiceClient
  {
    public Session CreateSession(string userName, string securityCode1, string securityCode2)
    {
      if (string.IsNullOrEmpty(userName)) throw new ArgumentNullException("userName");
      if (string.IsNullOrEmpty(securityCode1)) throw new ArgumentNullException("securityCode1");
      if (string.IsNullOrEmpty(securityCode2)) throw new ArgumentNullException("securityCode2");

      var client = CreateClient();

      var session = client.OpenSession(userName, securityCode1, securityCode2);

      if (!string.IsNullOrEmpty(session.ErrorMsg.LastErrorCode))
      {
        throw new ServiceClientException(session.ErrorMsg.LastErrorCode, session.ErrorMsg.LastErrorDescription);
      }

      return new Session(client, session.SessionID, securityCode2);
    }

    private static soapAppSoapClient CreateClient()
    {
      var binding = new BasicHttpBinding(BasicHttpSecurityMode.Transport);
      // Raised above the WCF default of 65536 bytes so that large replies are not rejected.
      binding.MaxReceivedMessageSize = Int32.MaxValue;
      binding.UseDefaultWebProxy = true;

      EndpointAddress ep = new EndpointAddress("https://soap.e-boekhouden.nl/soap.asmx");

      return new soapAppSoapClient(binding, ep);
    }
  }
}
