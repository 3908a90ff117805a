/*
 * Points the ClientBase endpoint at the given URL, parsed as a Uri, and returns the typed channel.
 */
using System;
using System.ServiceModel;

namespace BRANODEX.SbrReportsClient
{
    public class ServiceClientFactory<TChannel> : ClientBase<TChannel> where TChannel : class
    {
        public TChannel Create(string url)
        {
            Endpoint.Address = new EndpointAddress(new Uri(url));
            return Channel;
        }
    }
}
