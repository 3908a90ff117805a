using System;

namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Turns invalid client error replies into InvalidClientExceptions; other replies pass through.
    /// </summary>
    public partial class InvalidClientHandler
    {
        private static void ThrowOnError(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Without both a request and a reply there is nothing to check yet.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsInvalidClientError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            if (string.IsNullOrEmpty(description) == true)
            {
                description = "Invalid Client";
            }

            throw new InvalidClientException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
