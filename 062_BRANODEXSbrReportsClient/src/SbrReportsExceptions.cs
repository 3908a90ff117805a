using System;

namespace BRANODEX.SBR.Library.Classes.Exceptions
{
    /// <summary>
    /// Fout bij het aanroepen van de SbrReportsService.
    /// </summary>
    public class AcceptSbrException : Exception
    {
        public AcceptSbrException(string message) : base(message)
        {
        }

        public AcceptSbrException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }

    /// <summary>
    /// De SbrReportsService kent de versie van deze client niet (fout 426).
    /// </summary>
    public class WrongVersionException : Exception
    {
        public WrongVersionException(string message) : base(message)
        {
        }
    }
}
