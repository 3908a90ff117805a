using System.Configuration;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Error thrown when the connector is not configured.
    /// </summary>
    public class NotConfiguredException : ConfigurationException
    {
        /// <summary>
        /// Carries no message or inner exception; the type alone signals the state.
        /// </summary>
        public NotConfiguredException()
        {
        }
    }
}
