/*
 * Holds an error message together with its structured Error details.
 */
namespace BRANODEX.Online.Crm
{
    internal class ErrorResponse
    {
        public string Message { get; set; }

        public Error Error { get; set; }
    }
}
