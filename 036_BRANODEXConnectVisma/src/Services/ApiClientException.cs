using System;

namespace BRANODEX.Connect.Visma.Services
{
    /// <summary>
    /// The API refused the request or answered with an error status.
    /// </summary>
    public class ApiClientException : Exception
    {
        public ApiClientException(string message) : base(message)
        {
        }

        public ApiClientException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
