using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
	/// <summary>
	/// The error of a JSON error reply: a code and the localised message.
	/// </summary>
	public class Error
	{
		[JsonPropertyName("code")]
		public string Code { get; set; }

		[JsonPropertyName("message")]
		public Message Message { get; set; }
	}
}
