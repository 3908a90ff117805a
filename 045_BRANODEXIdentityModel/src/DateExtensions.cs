/*
 * Reads the HTTP Date header of a response as a DateTimeOffset. It returns null when the header is
 * missing or when its text does not parse.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Globalization;
    using System.Linq;

    public static class DateExtensions
    {
        public static bool HasDate(this IResponseMessage response)
        {   
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.HasHeader("Date");
        }

        public static DateTimeOffset? GetDate(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            if (!response.HasDate())
            {
                return null;
            }

            // Only the first value of the header is parsed. A header that is present but has no
            // values passes null to TryParse, which fails, so the method returns null.
            var value = response.GetHeader("Date")
                                .FirstOrDefault();

            // Unparseable text also returns null instead of throwing. Parsing uses the invariant
            // culture.
            return DateTimeOffset.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.None, out var result) ? result : (DateTimeOffset?) null;
        }
    }
}
