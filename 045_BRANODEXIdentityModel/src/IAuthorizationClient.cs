/*
 * Declares the calls a client makes to an authorization server, each in a blocking form and a
 * cancellable async form with the same result type. Send takes an already built request, while the
 * other calls take a scope, an authorization code or a token string. Login, the authorization-code
 * exchange and refresh all yield an IAccessToken, whose RefreshToken and IdToken strings have the
 * same types as the inputs to RefreshToken and EndSession. Introspection and user information
 * return claim-bearing results. Revocation and ending a session return nothing.
 */
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public interface IAuthorizationClient
    {
        IResponseMessage Send(IRequestMessage request);
        Task<IResponseMessage> SendAsync(IRequestMessage request, CancellationToken cancellationToken = default);
        string Authorize(string scope);
        Task<string> AuthorizeAsync(string scope, CancellationToken cancellationToken = default);
        IAccessToken GetAuthorizationCodeToken(string authorizationCode);
        Task<IAccessToken> GetAuthorizationCodeTokenAsync(string authorizationCode, CancellationToken cancellationToken = default);

        IAccessToken Login(string scope);
        Task<IAccessToken> LoginAsync(string scope, CancellationToken cancellationToken = default);

        IIntrospection IntrospectToken(string accessToken);
        Task<IIntrospection> IntrospectTokenAsync(string accessToken, CancellationToken cancellationToken = default);

        IAccessToken RefreshToken(string refreshToken);
        Task<IAccessToken> RefreshTokenAsync(string refreshToken, CancellationToken cancellationToken = default);

        void RevokeToken(string accessToken);
        Task RevokeTokenAsync(string accessToken, CancellationToken cancellationToken = default);

        IUserInformation GetUserInformation(string accessToken);
        Task<IUserInformation> GetUserInformationAsync(string accessToken, CancellationToken cancellationToken = default);

        void EndSession(string idToken);
        Task EndSessionAsync(string idToken, CancellationToken cancellationToken = default);
    }
}
