using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents an exception raised by the client.
    /// </summary>
    public class DigiRecordClientException : Exception
    {
        /// <inheritdoc />
        public DigiRecordClientException(string message)
            : base(message)
        {
        }

        /// <inheritdoc />
        public DigiRecordClientException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
