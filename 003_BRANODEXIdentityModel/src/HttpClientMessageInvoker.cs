/*
 * Sends identity-model request messages over HttpClient and converts the replies back into
 * response messages. InvokeAsync gets a client from the injected factory, maps the request with
 * MessageMapper, sends it, and maps the reply, which includes its parsed JSON body. A failed
 * status with an empty body is turned into an error on the response for four known codes; any
 * other such status throws. The synchronous Invoke overloads run the async path on the thread pool
 * and block until it finishes.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    internal sealed class HttpClientMessageInvoker : IMessageInvoker
    {
        /// <summary>
        /// Throws at construction when no factory is given, so InvokeAsync can use the factory
        /// without a null check.
        /// </summary>
        public HttpClientMessageInvoker(IHttpClientFactory httpClientFactory)
        {
            HttpClientFactory = httpClientFactory ?? throw new ArgumentNullException(nameof(httpClientFactory));
        }

        private IHttpClientFactory HttpClientFactory { get; }

        public IResponseMessage Invoke(IRequestMessage request)
        {
            // Task.Run moves the async work off the caller's context before blocking, so its
            // awaits need no free caller thread to resume on.
            return Task.Run<IResponseMessage>(() => InvokeAsync(request, default)).GetAwaiter().GetResult();
        }

        public IResponseMessage Invoke(IRequestMessage request, Uri targetUri)
        {
            return Task.Run<IResponseMessage>(() => InvokeAsync(request, targetUri, default)).GetAwaiter().GetResult();
        }

        public async Task<IResponseMessage> InvokeAsync(IRequestMessage request, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // A new client comes from the factory on each call.
            HttpClient httpClient = HttpClientFactory.CreateClient();
            HttpRequestMessage httpRequest = request.ToHttpRequestMessage();

            HttpResponseMessage httpResponse = await httpClient.SendAsync(httpRequest, cancellationToken);
            IResponseMessage response = httpResponse.ToResponseMessage();

            // The body is read a second time here after ToResponseMessage has read it, which works
            // because SendAsync buffers the response content by default.
            string content = await httpResponse.Content.ReadAsStringAsync();

            // A failed status with a non-empty body returns without throwing, leaving the mapped
            // JSON body on the response.
            if (!httpResponse.IsSuccessStatusCode && string.IsNullOrEmpty(content))
            {
                switch (httpResponse.StatusCode)
                {
                    case HttpStatusCode.BadRequest:
                        response.SetInvalidRequestError();
                        break;
                    case HttpStatusCode.InternalServerError:
                        response.SetServerError();
                        break;
                    case HttpStatusCode.Forbidden:
                        response.SetAccessDeniedError();
                        break;
                    case HttpStatusCode.ServiceUnavailable:
                        response.SetTemporaryUnavailableError();
                        break;
                    default:
                        // For any other failed status with an empty body, such as 404, this throws
                        // HttpRequestException.
                        httpResponse.EnsureSuccessStatusCode();
                        break;
                }
            }

            return response;
        }

        public async Task<IResponseMessage> InvokeAsync(IRequestMessage request, Uri targetUri, CancellationToken cancellationToken = default(CancellationToken))
        {
            // Delegates to the overload without a target URI.
            return await InvokeAsync(request, cancellationToken);
        }
    }
}
