/*
 * User record read from JSON, with properties bound to same-named fields and a ToString that lists
 * every field after the type name.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System.Text.Json.Serialization;

    public class User
    {
        [JsonPropertyName("Id")]
        public string Id { get; set; }

        [JsonPropertyName("Email")]
        public string Email { get; set; }

        [JsonPropertyName("FirstName")]
        public string FirstName { get; set; }

        [JsonPropertyName("LastName")]
        public string LastName { get; set; }

        /// <summary>
        /// The three flags are non-nullable bool, so any of them absent from the JSON stays false.
        /// </summary>
        [JsonPropertyName("IsActive")]
        public bool IsActive { get; set; }

        [JsonPropertyName("IsCurrentUser")]
        public bool IsCurrentUser { get; set; }

        [JsonPropertyName("IsConsultant")]
        public bool IsConsultant { get; set; }

        /// <summary>
        /// A null string prints as empty text in the interpolation, so a missing Email yields
        /// "Email: ,".
        /// </summary>
        public override string ToString()
        {
            return $"{GetType().Name}: " +
                $"Id: {Id}, " +
                $"Email: {Email}, " +
                $"FirstName: {FirstName}, " +
                $"LastName: {LastName}, " +
                $"IsActive: {IsActive}, " +
                $"IsCurrentUser: {IsCurrentUser}, " +
                $"IsConsultant: {IsConsultant}";
        }
    }
}
