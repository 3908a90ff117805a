/*
 * Exception type that wraps a message together with the exception that caused it.
 */
using System;

namespace BusinessLogic
{
    public class DbConverterException : ApplicationException
    {
        /// <summary>
        /// Private, so outside code must supply both a message and an inner exception.
        /// </summary>
        private DbConverterException() { }

        public DbConverterException(string message, Exception innerException) :
            base(message, innerException)
        {
        }
    }
}
