/*
 * Base for replies; null Error fields are omitted from JSON.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class ResponseMessage : Message, IResponseMessage
    {
        public string Error { get; set; }

        public string ErrorDescription { get; set; }
    }
}
