/*
 * Lets System.Text.Json read and write a value declared as an abstraction, such as an interface,
 * by treating it as the concrete implementation type given in the generic arguments.
 */
using System;
using System.Text.Json;
using System.Text.Json.Serialization;

namespace BRANODEX.Online.Crm.JsonConverters
{
	internal class AbstractionJsonConverter<TImplementation, TAbstraction> : JsonConverter<TAbstraction> where TImplementation : TAbstraction
	{
		public override TAbstraction Read(ref Utf8JsonReader reader, Type typeToConvert, JsonSerializerOptions options)
		{
			return JsonSerializer.Deserialize<TImplementation>(ref reader, options);
		}

		public override void Write(Utf8JsonWriter writer, TAbstraction value, JsonSerializerOptions options)
		{
			// The cast throws InvalidCastException when the value is a different implementation of
			// TAbstraction.
			JsonSerializer.Serialize(writer, (TImplementation)value, options);
		}
	}
}
