/*
 * Lists the SameSite cookie attribute values a cookie can carry.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public enum SameSiteKind
    {
        None,
        Lax,
        Strict
    }
}
