/*
 * Carries one request through the handler chain, along with the response and exception that
 * handlers set on it. A null request, response or exception is refused. Both setters return the
 * context so calls can be chained.
 */
using System;

namespace BRANODEX.IdentityModel.Storage
{
    public class Context : IContext
    {
        public Context(IRequestMessage request)
        {
            Request = request ?? throw new ArgumentNullException(nameof(request));
        }

        public IRequestMessage Request { get; }

        public IResponseMessage Response { get; protected set; }

        public IContext SetResponse(IResponseMessage response)
        {
            Response = response ?? throw new ArgumentNullException(nameof(response));

            return this;
        }

        public Exception Exception { get; protected set; }

        public IContext SetException(Exception exception)
        {
            Exception = exception ?? throw new ArgumentNullException(nameof(exception));

            return this;
        }
    }
}
