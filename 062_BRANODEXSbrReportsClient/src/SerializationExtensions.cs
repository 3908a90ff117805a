using System;
using System.IO;
using System.Runtime.Serialization;
using System.Text;

namespace BRANODEX.SbrReportsClient
{
    /// <summary>
    /// Omzetten van de antwoorden van de SbrReportsService: enum namen en DataContract XML.
    /// </summary>
    public static class SerializationExtensions
    {
        public static T ParseEnum<T>(this string value)
        {
            return (T)Enum.Parse(typeof(T), value, true);
        }

        public static T Deserialize<T>(this string value)
        {
            return Encoding.UTF8.GetBytes(value).Deserialize<T>();
        }

        public static T Deserialize<T>(this byte[] value)
        {
            using (MemoryStream stream = new MemoryStream(value))
            {
                return (T)new DataContractSerializer(typeof(T)).ReadObject(stream);
            }
        }
    }
}
