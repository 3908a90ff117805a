/*
 * Company settings read from JSON, holding only the name, with a ToString that prefixes the type
 * name.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System.Text.Json.Serialization;

    public class CompanySettings
    {
        [JsonPropertyName("Name")]
        public string Name { get; set; }

        public override string ToString()
        {
            return $"{GetType().Name}: Name: {Name}";
        }
    }
}
