/*
 * Carries one request through processing: configuration, options, and a shared item bag, plus
 * whatever response or exception gets set. SetResponse returns a context, but SetException returns
 * nothing.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.IdentityModel
{
    public interface IContext
    {
        IIdentityModelConfiguration Configuration { get; }
        AuthorizationClientOptions Options { get; }
        IDictionary<string, object> Items { get; }
        IRequestMessage Request { get; }
        IResponseMessage Response { get; }
        IContext SetResponse(IResponseMessage response);
        Exception Exception { get; }
        void SetException(Exception exception);
    }
}
