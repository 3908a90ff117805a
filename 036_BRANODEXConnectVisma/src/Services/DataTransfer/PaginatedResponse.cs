/*
 * Generic page wrapper: JSON Meta becomes Metadata and Data becomes Items, an array of the
 * requested type; ToString prints only the metadata.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System.Text.Json.Serialization;

    public class PaginatedResponse<TResult>
        where TResult : class
    {
        [JsonPropertyName("Meta")]
        public PaginatedMetadata Metadata { get; set; }

        [JsonPropertyName("Data")]
        public TResult[] Items { get; set; }

        public override string ToString()
        {
            return $"{GetType().Name}: {Metadata}";
        }
    }
}
