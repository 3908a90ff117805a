/*
 * Paging metadata that arrives with a page of results, each property bound to the same-named JSON
 * field; PaginatedResponse carries it under Meta.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System;

    using System.Text.Json.Serialization;

    public class PaginatedMetadata
    {
        [JsonPropertyName("CurrentPage")]
        public int CurrentPage { get; set; }

        [JsonPropertyName("PageSize")]
        public int PageSize { get; set; }

        [JsonPropertyName("TotalNumberOfPages")]
        public int TotalNumberOfPages { get; set; }

        [JsonPropertyName("TotalNumberOfResults")]
        public int TotalNumberOfResults { get; set; }

        [JsonPropertyName("ServerTimeUtc")]
        public DateTimeOffset ServerTimeUtc { get; set; }

        public override string ToString()
        {
            // ServerTimeUtc uses the F standard format, which is the current culture's full date
            // with long time.
            return $"{GetType().Name}: " +
                $"TotalNumberOfResults: {TotalNumberOfResults}, " +
                $"TotalNumberOfPages: {TotalNumberOfPages}, " +
                $"CurrentPage: {CurrentPage}, " +
                $"PageSize: {PageSize}, " +
                $"ServerTimeUtc: {ServerTimeUtc:F}";
        }
    }
}
