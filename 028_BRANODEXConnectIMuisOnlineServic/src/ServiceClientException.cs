using System;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// The service refused a call; the message is the Foutmelding it returned.
    /// </summary>
    public class ServiceClientException : Exception
    {
        public ServiceClientException(string message) : base(string.IsNullOrEmpty(message) ? "iMUIS Online heeft de opdracht geweigerd." : message)
        {
        }
    }
}
