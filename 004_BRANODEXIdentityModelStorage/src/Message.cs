/*
 * Base for every pipe message: it exposes its runtime assembly-qualified type name as a JSON
 * property named $type, which the server reads to choose the type to deserialize into.
 */
using System.Text.Json;
using System.Text.Json.Serialization;

namespace BRANODEX.IdentityModel.Storage
{
    public abstract class Message : IMessage
    {
        [JsonPropertyName("$type")]
        public string Type => GetType().AssemblyQualifiedName;

        public override string ToString()
        {
            var jsonSerializerOptions = new JsonSerializerOptions()
            {
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
                DefaultIgnoreCondition = JsonIgnoreCondition.WhenWritingNull
            };

            return JsonSerializer.Serialize(this, GetType(), jsonSerializerOptions);
        }
    }
}
