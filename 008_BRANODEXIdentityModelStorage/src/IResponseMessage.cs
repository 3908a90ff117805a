/*
 * Holds an error code and description for a handled request.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public interface IResponseMessage
    {
        string Error { get; set; }
        string ErrorDescription { get; set; }
    }
}
