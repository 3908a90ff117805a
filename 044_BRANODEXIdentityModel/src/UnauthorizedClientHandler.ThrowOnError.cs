using System;

namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Turns unauthorized client error replies into UnauthorizedClientExceptions; other replies pass through.
    /// </summary>
    public partial class UnauthorizedClientHandler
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

            if (context.Response.IsUnauthorizedClientError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            if (string.IsNullOrEmpty(description) == true)
            {
                description = "Unauthorized Client";
            }

            throw new UnauthorizedClientException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
