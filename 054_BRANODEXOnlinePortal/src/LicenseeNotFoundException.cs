using System;

namespace BRANODEX.Online.Portal
{
    /// <summary>
    /// Raised when the portal knows no licensee with the given number.
    /// </summary>
    public class LicenseeNotFoundException : Exception
    {
        public LicenseeNotFoundException(string licenseeNumber)
            : base($"Licentiehouder {licenseeNumber} is niet gevonden.")
        {
            LicenseeNumber = licenseeNumber;
        }

        public string LicenseeNumber { get; }
    }
}
