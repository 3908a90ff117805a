using System;

namespace BRANODEX.Connect.Multivers
{
    /// <summary>
    /// The API base address of one environment.
    /// </summary>
    public class ApiConfiguration
    {
        public Uri Uri { get; set; }
    }
}
