/*
 * Server side of the pipe protocol: it turns an incoming JSON string into a typed request and runs
 * it through the wrapped handler chain inside a new Context. It then returns the response as JSON.
 * The request type comes from the $type property in the JSON itself and must implement
 * IRequestMessage, or NotSupportedException is thrown. The synchronous path writes the response
 * through its ToString method and the asynchronous one through Serialize.
 */
using System;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class NamedPipeServerMessageHandler : BRANODEX.IO.Pipes.IMessageHandler
    {
        public NamedPipeServerMessageHandler(IMessageHandler handler)
        {
            MessageHandler = handler ?? throw new ArgumentNullException(nameof(handler));
        }

        protected IMessageHandler MessageHandler { get; }

        public string Handle(string jsonRequest)
        {
            // Type.GetType returns null for a name it cannot resolve, which falls into the
            // NotSupportedException below.
            var requestType = Type.GetType(GetMessageTypeName(jsonRequest));

            if (requestType == null || !typeof(IRequestMessage).IsAssignableFrom(requestType))
            {
                throw new NotSupportedException("Message Type Not Supported");
            }

            var jsonSerializerOptions = new JsonSerializerOptions()
            {
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase
            };

            // The JSON is parsed twice: once to find $type and once into the resolved type.
            var request = (IRequestMessage)JsonSerializer.Deserialize(jsonRequest, requestType, jsonSerializerOptions);

            var context = new Context(request);

            MessageHandler.Handle(context);

            return context.Response.ToString();
        }

        public async Task<string> HandleAsync(string json, CancellationToken cancellationToken = default)
        {
            var request = Deserialize(json);

            var context = new Context(request);

            await MessageHandler.HandleAsync(context, cancellationToken);

            // If no handler in the chain set a response, Serialize throws ArgumentNullException
            // here.
            return Serialize(context.Response);
        }

        static string GetMessageTypeName(string message)
        {
            if (string.IsNullOrEmpty(message))
            {
                throw new ArgumentNullException(nameof(message));
            }

            using var jsonDocument = JsonDocument.Parse(message);

            // Only top-level properties are searched and the name must be exactly $type; when it
            // is missing null is returned, which Type.GetType rejects with ArgumentNullException.
            foreach (var jsonProperty in jsonDocument.RootElement.EnumerateObject())
            {
                if (jsonProperty.Name == "$type")
                {
                    return jsonProperty.Value.GetString();
                }
            }

            return null;
        }

        static IRequestMessage Deserialize(string json)
        {
            if (string.IsNullOrEmpty(json))
            {
                throw new ArgumentNullException(nameof(json));
            }

            var requestType = Type.GetType(GetMessageTypeName(json));

            if (requestType == null || !typeof(IRequestMessage).IsAssignableFrom(requestType))
            {
                throw new NotSupportedException("Message Type Not Supported");
            }

            var jsonSerializerOptions = new JsonSerializerOptions()
            {
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase
            };

            return (IRequestMessage)JsonSerializer.Deserialize(json, requestType, jsonSerializerOptions);
        }

        static string Serialize(IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            var jsonSerializerOptions = new JsonSerializerOptions()
            {
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
                DefaultIgnoreCondition = System.Text.Json.Serialization.JsonIgnoreCondition.WhenWritingNull
            };

            // Serializing with the runtime type keeps the derived response's properties instead of
            // only those of IResponseMessage, and null properties are omitted.
            return JsonSerializer.Serialize(response, response.GetType(), jsonSerializerOptions);
        }
    }
}
