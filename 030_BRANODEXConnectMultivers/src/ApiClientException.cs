using System;

namespace BRANODEX.Connect.Multivers
{
    /// <summary>
    ///     The exception that is thrown when a method fails.  See <see cref="Exception.Message" /> for details.
    /// </summary>
    public sealed class ApiClientException : Exception
    {
        /// <summary>
        ///     Initializes a new instance of the <see cref="ApiClientException" /> class with a specified error message.
        /// </summary>
        /// <param name="message">
        ///     The message that describes the error.
        /// </param>
        public ApiClientException(string message)
            : base(message) { }

        /// <summary>
        ///     Initializes a new instance of the <see cref="ApiClientException" /> class with a specified error message and a
        ///     reference to the inner exception that is the cause of this exception.
        /// </summary>
        /// <param name="message">
        ///     The message that describes the error.
        /// </param>
        /// <param name="innerException">
        ///     The exception that is the cause of the current exception, or a null reference if no inner exception is specified.
        /// </param>
        public ApiClientException(string message, Exception innerException)
            : base(message, innerException) { }
    }
}
