/*
 * Lets System.Text.Json handle one abstraction type by mapping it to one concrete implementation.
 * CanConvert matches only TAbstraction, and CreateConverter returns an AbstractionJsonConverter
 * closed over both types.
 */
using System;
using System.Text.Encodings.Web;
using System.Text.Json;
using System.Text.Json.Serialization;

namespace BRANODEX.Online.Crm.JsonConverters
{
    internal class AbstractionJsonConverterFactory<TImplementation, TAbstraction> : JsonConverterFactory
    {
        public override bool CanConvert(Type typeToConvert)
        {
            return typeToConvert == AbstractionType;
        }

        public override JsonConverter CreateConverter(Type typeToConvert, JsonSerializerOptions options)
        {
            // The generic converter is closed at runtime from the stored Type values; the
            // serializer options are not passed to it.
            return Activator.CreateInstance(typeof(AbstractionJsonConverter<,>).MakeGenericType(ImplementationType, AbstractionType)) as JsonConverter;
        }

        public Type AbstractionType { get; } = typeof(TAbstraction);

        public Type ImplementationType { get; } = typeof(TImplementation);
    }
}
