/*
 * Reads and writes enum values as plain JSON integers, and rejects any number that is not a
 * declared member of the enum in either direction.
 */
using System;
using System.Text.Json;
using System.Text.Json.Serialization;

namespace BRANODEX.Online.Crm.JsonConverters
{
	internal class EnumInt32JsonConverter<TEnumeration> : JsonConverter<TEnumeration> where TEnumeration : Enum
	{
		public override TEnumeration Read(ref Utf8JsonReader reader, Type typeToConvert, JsonSerializerOptions options)
		{
			// GetInt32 throws if the current token is not a number that fits in an int.
			int value = reader.GetInt32();

			// A number that is not a declared member, for example 7 for an enum declaring only 0
			// to 3, throws instead of becoming an unnamed enum value.
			if (!Enum.IsDefined(typeToConvert, value))
			{
				throw new NotSupportedException($"{typeof(TEnumeration)} Value Not Defined: {value}");
			}

			return (TEnumeration)Enum.ToObject(typeof(TEnumeration), value);
		}

		public override void Write(Utf8JsonWriter writer, TEnumeration value, JsonSerializerOptions options)
		{
			if (!Enum.IsDefined(typeof(TEnumeration), value))
			{
				throw new NotSupportedException($"{typeof(TEnumeration)} Value Not Defined: {value}");
			}

			// Unboxing to int only succeeds when the enum's underlying type is int; other
			// underlying types throw InvalidCastException here.
			int number = (int)(object)value;

			writer.WriteNumberValue(number);
		}
	}
}
