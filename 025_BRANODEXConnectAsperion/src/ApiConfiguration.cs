using System;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// The API base address and the client registration for one environment.
    /// </summary>
    public class ApiConfiguration
    {
        public Uri Uri { get; set; }

        public string ClientId { get; set; }

        public string ClientSecret { get; set; }

        public string DefaultScope { get; set; }
    }
}
