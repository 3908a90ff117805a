/*
 * Carries one request through a chain of handlers. The request, configuration and options are
 * fixed at construction and may not be null. The response and exception are filled in later
 * through SetResponse and SetException. Items is a bag for handlers to share values for the same
 * context.
 */
using System;
using System.Collections.Generic;


namespace BRANODEX.IdentityModel
{
    public class Context : IContext
    {
        public Context(
           IRequestMessage request,
           IIdentityModelConfiguration identityModelConfiguration,
           AuthorizationClientOptions options)
        {
            Request = request ?? throw new ArgumentNullException(nameof(request));
            Configuration = identityModelConfiguration ?? throw new ArgumentNullException(nameof(identityModelConfiguration));
            Options = options ?? throw new ArgumentNullException(nameof(options));
        }

        public IDictionary<string, object> Items { get; } = new Dictionary<string, object>();

        public IIdentityModelConfiguration Configuration { get; }

        public AuthorizationClientOptions Options { get; }

        public IRequestMessage Request { get; }

        public IResponseMessage Response { get; private set; }

        /// <summary>
        /// Returns the context itself so calls can chain. A later call overwrites an earlier
        /// response. Once a response is set, UserInformationHandler skips its own call.
        /// </summary>
        public IContext SetResponse(IResponseMessage response)
        {
            Response = response;

            return this;
        }

        public Exception Exception { get; private set; }

        public void SetException(Exception exception)
        {
            Exception = exception;
        }
    }
}
