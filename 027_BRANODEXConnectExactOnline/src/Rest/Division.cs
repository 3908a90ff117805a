/*
 * Maps a division read from JSON, and its display text joins Hid and Description.
 */
using System.Text.Json.Serialization;


namespace BRANODEX.Connect.ExactOnline.Rest
{
	public class Division
	{
		[JsonPropertyName("Hid")]
		public string Hid { get; set; }

		[JsonPropertyName("Code")]
		public int Code { get; set; }

		/// <summary>
		/// Hid "7" and Description "Main" give "7 - Main", which ToString also returns.
		/// </summary>
		public string Name => $"{Hid} - {Description}";

		[JsonPropertyName("Description")]
		public string Description { get; set; }

		public override string ToString()
		{
			return Name;
		}
	}
}
