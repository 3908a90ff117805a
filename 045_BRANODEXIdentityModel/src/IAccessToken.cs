/*
 * Adds to a token's value and expiry the issuer, client id, scope, and the refresh and id tokens.
 */
namespace BRANODEX.IdentityModel
{
    public interface IAccessToken : IToken
    {
        string Authority { get; set; }
        string ClientId { get; set; }
        string Scope { get; set; }
        string RefreshToken { get; set; }
        string IdToken { get; set; }
    }
}
