/*
 * A distinct exception type that carries a message and, optionally, the exception that caused it.
 */
namespace BRANODEX.PaymentProviders
{
    public class PaymentProviderException : System.Exception
    {
        public PaymentProviderException(string message) : base(message) { }
        /// <summary>
        /// The causing exception stays reachable through InnerException.
        /// </summary>
        public PaymentProviderException(string message, System.Exception innerException) : base(message, innerException) { }
    }
}
