/*
 * Carries an error message returned by the web service, with message and inner-exception
 * constructors plus the protected serialization constructor that Serializable exceptions provide.
 */
using System;
using System.Runtime.Serialization;

namespace BRANODEX.Connect.Twinfield
{
    [Serializable]
    public class ApiClientException : Exception
    {
        public ApiClientException(string message) : base(message)
        {
        }

        public ApiClientException(string message, Exception innerException) : base(message, innerException)
        {
        }

        protected ApiClientException(SerializationInfo serializationInfo, StreamingContext streamingContext) : base(serializationInfo, streamingContext)
        {
        }
    }
}
