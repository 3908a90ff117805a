using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an exception raised by the client.
    /// </summary>
    public class CrmClientException : Exception
    {
        public CrmClientException(string message) : base(message)
        {
        }

        public CrmClientException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
