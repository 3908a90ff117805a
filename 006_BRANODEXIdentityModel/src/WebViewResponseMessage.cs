/*
 * Response message that holds only the URI the browser ended at, built from a Uri or a string.
 */
using System;

namespace BRANODEX.IdentityModel
{
    class WebViewResponseMessage : Message, IResponseMessage
    {
        public WebViewResponseMessage(Uri uri) : base(uri)
        {
        }

        public WebViewResponseMessage(string uriString) : base(uriString)
        {
        }
    }
}
