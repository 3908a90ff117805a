/*
 * Base exception for the client; both constructors pass the message and optional inner exception
 * straight to Exception.
 */
namespace BRANODEX.Online.DigiRecord
{
    using System;

    public class DigiRecordClientException : Exception
    {
        public DigiRecordClientException(string message) : base(message)
        {
        }

        public DigiRecordClientException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
