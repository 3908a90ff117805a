/*
 * Defines an exception type that always wraps an inner exception with a message.
 */
using System;

namespace PM_Facturatie.BusinessLogic
{
    public class DbConverterException : ApplicationException
    {
        /// <summary>
        /// Private, so outside code must supply a message and an inner exception.
        /// </summary>
        private DbConverterException() { }

        public DbConverterException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
