using System;

namespace BRANODEX.Connect.SnelStartOnline
{
    /// <summary>
    /// The API answered with an error status; the message is the status text.
    /// </summary>
    public class ApiClientException : Exception
    {
        public ApiClientException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
