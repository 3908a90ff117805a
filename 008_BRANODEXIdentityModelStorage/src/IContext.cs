/*
 * Carries a request through handlers alongside a response and an exception, each set by methods
 * returning the context.
 */
using System;

namespace BRANODEX.IdentityModel.Storage
{
    public interface IContext
    {
        IRequestMessage Request { get; }
        IResponseMessage Response { get; }
        IContext SetResponse(IResponseMessage response);
        Exception Exception { get; }
        IContext SetException(Exception exception);
    }
}
