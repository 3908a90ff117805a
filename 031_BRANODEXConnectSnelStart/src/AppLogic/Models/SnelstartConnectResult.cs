/*
 * Carries the outcome of a connection attempt: a success flag plus an error text.
 */
namespace BRANODEX.Connect.SnelStart.AppLogic.Models
{
    public class SnelstartConnectResult
    {
        public bool ConnectionSucceeded { get; set; }

        public string ErrorMessage { get; set; }
    }
}
