/*
 * Sends a request and returns its response, either blocking or async. Two overloads take an
 * explicit target URI, and the other two take none. The async overloads accept an optional
 * cancellation token.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public interface IMessageInvoker
    {
        IResponseMessage Invoke(IRequestMessage request);
        IResponseMessage Invoke(IRequestMessage request, Uri targetUri);
        Task<IResponseMessage> InvokeAsync(IRequestMessage request, CancellationToken cancellationToken = default);
        Task<IResponseMessage> InvokeAsync(IRequestMessage request, Uri targetUri, CancellationToken cancellationToken = default);
    }
}
