/*
 * Static helpers shared by the statistics code. They build a readable error text from an exception
 * and read an enum value's Description attribute, which TokenService and PmrStatisticsService use
 * to get sender identifications and service URLs. They also truncate strings, parse enums
 * case-insensitively with a fallback, and produce a fresh session id.
 */
using System;
using System.ComponentModel;
using System.Reflection;
using System.Xml.Serialization;



namespace BRANODEX.Services.Statistics
{
    public static class HelperService
	{
		#region Fields (4)
		public static readonly string appFieldSep = "|--|";
		public static readonly string appValueSep = "|+|";
		public static readonly string connFieldSep = "|-|";
		public static readonly string connValueSep = "||";
		#endregion
		
		#region Methods (5)
		// Public Methods (5)
		public static string createErrorFromException(Exception exc)
		{
			string error;
			error = exc.Message.ToString() + System.Environment.NewLine + System.Environment.NewLine;
			error = error + "===============technische informatie over de fout ==================" + System.Environment.NewLine;
			error = error + "De fout is opgetreden in de assembly : " + exc.Source.ToString() + System.Environment.NewLine + System.Environment.NewLine;
			// An inner exception is appended through its ToString text; without one, a blank line
			// is appended instead.
			error = error + (exc.InnerException ?? (System.Object)System.Environment.NewLine);
			return error;
		}

        public static string DescriptionAttr<T>(this T source)
        {
            // Looks up the public field named after the value's ToString text, so it works for
            // named enum members; e.g. StatisticsServiceLocatie.Productie finds field Productie
            // and returns its Description URL.
            FieldInfo fi = source.GetType().GetField(source.ToString());

            DescriptionAttribute[] attributes = (DescriptionAttribute[])fi.GetCustomAttributes(
                typeof(DescriptionAttribute), false);

            // A member without a Description attribute falls back to its own name, e.g.
            // StatisticsSenderAthentication.Client yields "Client".
            if (attributes != null && attributes.Length > 0)
                return attributes[0].Description;
            else
                return source.ToString();
        }

        public static string Truncate(this string value, int maxLength)
        {
            // Null stays null through the null-conditional; "abcdef" with maxLength 3 gives "abc",
            // and strings no longer than maxLength are returned unchanged.
            return value?.Length > maxLength ? value.Substring(0, maxLength) : value;
        }
        public static T ParseEnum<T>(string value)
        {
            try
            {
                // Matching ignores case, so "PRODUCTIE" parses to Productie; any failure falls
                // back to a member named onbekend, which T must have for the second Parse to
                // succeed.
                return (T)Enum.Parse(typeof(T), value, true);
            }
            catch
            {
                //Hier gaan we default van uit dat de enum een Onbekend waarde bevat!
                return (T)Enum.Parse(typeof(T), "onbekend", true);
            }
        }

		public static string getSessieId()
		{          
			// Each call returns a new random GUID in its 36-character hyphenated form.
			return Guid.NewGuid().ToString();
		}
		#endregion
    }
}
