/*
 * Holds the code, type and details of an error reported by the service.
 */
namespace BRANODEX.Online.Crm
{
    internal class Error
    {
        public int Code { get; set; }

        public string Type { get; set; }

        public string Details { get; set; }
    }
}
