/*
 * Client side of the pipe protocol. A request object is written as camel-cased JSON without null
 * properties and sent as one string over the named pipe client. The reply string is then read back
 * into the expected response type. An empty reply becomes the default of TResponse instead of an
 * error.
 */
using BRANODEX.IO.Pipes;
using System;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public static class NamedPipeClientExtensions
    {
        /// <summary>
        /// TResponse cannot be inferred from the arguments, so callers name both type arguments
        /// explicitly.
        /// </summary>
        public async static Task<TResponse> SendAsync<TResponse, TRequest>(this INamedPipeClient client, TRequest request, CancellationToken cancellationToken = default)
            where TResponse : IResponseMessage
            where TRequest : IRequestMessage
        {
            var requestData = Serialize(request);

            var responseData = await client.SendAsync(requestData, cancellationToken);

            if (string.IsNullOrEmpty(responseData))
            {
                return default;
            }

            return Deserialize<TResponse>(responseData);
        }

        public static TResponse Send<TResponse, TRequest>(this INamedPipeClient client, TRequest request)
            where TResponse : IResponseMessage
            where TRequest : IRequestMessage
        {
            var requestData = Serialize(request);

            var responseData = client.Send(requestData);

            if (string.IsNullOrEmpty(responseData))
            {
                return default;
            }

            return Deserialize<TResponse>(responseData);
        }

        static string Serialize<TRequest>(this TRequest request)
            where TRequest : IRequestMessage
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            var jsonSerializerOptions = new JsonSerializerOptions()
            {
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
                DefaultIgnoreCondition = System.Text.Json.Serialization.JsonIgnoreCondition.WhenWritingNull
            };

            // When TRequest is a concrete message class, its inherited $type property is written
            // too, which the server needs to resolve the request type.
            return JsonSerializer.Serialize(request, jsonSerializerOptions);
        }

        static TResponse Deserialize<TResponse>(this string value)
            where TResponse : IResponseMessage
        {
            if (string.IsNullOrEmpty(value))
            {
                throw new ArgumentNullException(nameof(value));
            }

            // Property matching uses the same camel-case policy the server writes with, so names
            // line up.
            var jsonSerializerOptions = new JsonSerializerOptions()
            {
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase
            };

            return JsonSerializer.Deserialize<TResponse>(value, jsonSerializerOptions);
        }
    }
}
