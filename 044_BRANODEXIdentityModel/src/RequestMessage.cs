/*
 * A message that also carries a request method. The method-taking constructor builds from the URI
 * first and then sets the method through SetMethod.
 */
using System;


namespace BRANODEX.IdentityModel
{
    public class RequestMessage : Message, IRequestMessage
    {
        public RequestMessage(Uri uri) : base(uri)
        {

        }

        public RequestMessage(string uriString) : base(uriString)
        {

        }

        public RequestMessage(Method method, Uri uri) : this(uri)
        {
            this.SetMethod(method);
        }

        public Method Method { get; set; }
    }
}
