/*
 * Holds the JSON "error" object of a failed REST response.
 */
using System.Text.Json.Serialization;


namespace BRANODEX.Connect.ExactOnline.Rest
{
	public class ErrorResponse
	{
		[JsonPropertyName("error")]
		public Error Error { get; set; }
	}
}
