/*
 * A response message built from a URI or a URI string, adding nothing to Message.
 */
using System;


namespace BRANODEX.IdentityModel
{
    public class ResponseMessage : Message, IResponseMessage
    {
        public ResponseMessage(Uri uri) : base(uri)
        {

        }

        public ResponseMessage(string uriString) : base(uriString)
        {

        }
    }
}
