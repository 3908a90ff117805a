/*
 * Wraps a gateway login-settings object together with an error flag and message from fetching an
 * administration.
 */
using SnelStartGatewayNET;

namespace BRANODEX.Connect.SnelStart.AppLogic.Models
{
    public class SnelstartGetAdministrationResponse
    {
        public bool Error { get; set; }
        public string ErrorMessage { get; set; }
        public clsGWayLoginSettings GWayLoginSettings { get; set; }
    }
}
