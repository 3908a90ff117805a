using System;

namespace PM_Facturatie
{
    /// <summary>
    /// Converts between the centimetres of an invoice layout and the device-independent pixels
    /// (1/96 inch) of the designer.
    /// </summary>
    public static class UnitsConverter
    {
        private const double PixelsPerCentimeter = 96d / 2.54d;

        public static double CentimetersToPixels(double centimeters)
        {
            return centimeters * PixelsPerCentimeter;
        }

        public static double PixelsToCentimeters(double pixels)
        {
            return pixels / PixelsPerCentimeter;
        }

        /// <summary>
        /// Layout sizes are kept to a tenth of a millimetre.
        /// </summary>
        public static double RoundCentimeters(double centimeters)
        {
            return Math.Round(centimeters, 2, MidpointRounding.AwayFromZero);
        }

        public static double RoundPixels(double pixels)
        {
            return Math.Round(pixels, 0, MidpointRounding.AwayFromZero);
        }
    }
}
