using System.ComponentModel;

namespace BRANODEX.Services
{
    using System;
    using System.Reflection;

    /// <summary>
    /// Service voor het verkrijgen van informatie over een enumeratie
    /// </summary>
    public static class EnumService
    {
        /// <summary>
        /// Parse een enumeratie
        /// </summary>
        /// <typeparam name="T">
        /// De soort enumeratie die wordt geparset
        /// </typeparam>
        /// <param name="value">
        /// De waarde van de enumeratie
        /// </param>
        /// <returns>
        /// De waarde uitgedrukt in de enumeratie
        /// </returns>
        public static T ParseEnum<T>(string value)
        {
            // Matching ignores case, so "Actief" and "actief" parse to the same member.
            try
            {
                return (T)Enum.Parse(typeof(T), value, true);
            }
            catch
            {
                // Any value that does not parse, null included, falls back to a member named
                // "onbekend"; if T has none, this second Parse throws.
                return (T)Enum.Parse(typeof(T), "onbekend", true);
            }
        }

        /// <summary>
        /// Geef de omschrijving van de ingegeven enumeratie
        /// </summary>
        /// <typeparam name="T">
        /// De soort waarvan van de enumeratie een omschrijving wordt gevraagd
        /// </typeparam>
        /// <param name="source">
        /// De enumeratie
        /// </param>
        /// <returns>
        /// De omschrijving van de meegegeven enumeratiewaarde
        /// </returns>
        public static string DescriptionAttr<T>(this T source)
        {
            // For a combined flags value or a number outside the enum, ToString gives no single
            // field name, so fi is null and the plain ToString text is returned.
            var fi = source.GetType().GetField(source.ToString());

            var attributes = (DescriptionAttribute[])fi?.GetCustomAttributes(typeof(DescriptionAttribute), false);

            // Only the first Description attribute is used.
            if (attributes != null && attributes.Length > 0)
                return attributes[0].Description;
            else
                return source.ToString();
        }

        /// <summary>
        /// Geef de omschrijving van de ingegeven enumeratie
        /// </summary>
        /// <param name="value">De enumeratie</param>
        /// <returns>Een stringrepresentatie van de enumeratiewaarde</returns>
        public static string GetEnumDescription(Enum value)
        {
            // Same lookup as DescriptionAttr, but only for Enum values; a null value throws here.
            var fi = value.GetType().GetField(value.ToString());

            var attributes = (DescriptionAttribute[])fi?.GetCustomAttributes(typeof(DescriptionAttribute), false);

            return (attributes != null && attributes.Length > 0) ? attributes[0].Description : value.ToString();
        }
    }
}
