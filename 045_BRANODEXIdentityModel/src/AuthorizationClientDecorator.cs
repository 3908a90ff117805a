/*
 * Base class for wrapping an authorization client. Every member except the login pair forwards to
 * the inner client passed to the constructor, so a subclass overrides only the calls it wants to
 * change and inherits the rest. Login and LoginAsync instead chain two calls on this instance:
 * first they get an authorization code for the scope, then they exchange that code for a token.
 * Cancellation tokens pass through unchanged.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Threading;
    using System.Threading.Tasks;

    public abstract class AuthorizationClientDecorator : IAuthorizationClient
    {
        /// <summary>
        /// The inner client that receives every forwarded call; it is set once, and after
        /// construction it is never null.
        /// </summary>
        private readonly IAuthorizationClient _client;
        
        protected AuthorizationClientDecorator(IAuthorizationClient client)
        {
            _client = client ?? throw new ArgumentNullException(nameof(client));
        }

        public virtual IResponseMessage Send(IRequestMessage request)
        {
            return _client.Send(request);
        }

        /// <summary>
        /// The task-returning members hand back the inner client's task as it is, with no extra
        /// await or wrapping of their own.
        /// </summary>
        public virtual Task<IResponseMessage> SendAsync(IRequestMessage request, CancellationToken cancellationToken = default)
        {
            return _client.SendAsync(request, cancellationToken);
        }

        public virtual string Authorize(string scope)
        {
            return _client.Authorize(scope);
        }

        public virtual Task<string> AuthorizeAsync(string scope, CancellationToken cancellationToken = default)
        {
            return _client.AuthorizeAsync(scope, cancellationToken);
        }
        
        public virtual IAccessToken GetAuthorizationCodeToken(string authorizationCode)
        {
            return _client.GetAuthorizationCodeToken(authorizationCode);
        }
        
        public virtual Task<IAccessToken> GetAuthorizationCodeTokenAsync(string  authorizationCode, CancellationToken cancellationToken = default)
        {
            return _client.GetAuthorizationCodeTokenAsync(authorizationCode, cancellationToken);
        }
        
        /// <summary>
        /// Calls this instance's virtual Authorize and GetAuthorizationCodeToken, not the inner
        /// client's, so a subclass that changes either step also changes login. The code from the
        /// first step is passed on as returned, even if it is null.
        /// </summary>
        public virtual IAccessToken Login(string scope)
        {
            var authorizationCode = Authorize(scope);
            return GetAuthorizationCodeToken(authorizationCode);
        }

        /// <summary>
        /// Awaits the code before asking for the token, so the exchange never starts before
        /// authorization finishes. One cancellation token controls both awaits, and an exception
        /// from either await reaches the caller.
        /// </summary>
        public virtual async Task<IAccessToken> LoginAsync(string scope, CancellationToken cancellationToken = default)
        {
            var authorizationCode = await AuthorizeAsync(scope, cancellationToken);
            return await GetAuthorizationCodeTokenAsync(authorizationCode, cancellationToken);
        }

        public virtual IIntrospection IntrospectToken(string accessToken)
        {
            return _client.IntrospectToken(accessToken);
        }

        public virtual Task<IIntrospection> IntrospectTokenAsync(string accessToken, CancellationToken cancellationToken = default)
        {
            return _client.IntrospectTokenAsync(accessToken, cancellationToken);
        }

        public virtual IAccessToken RefreshToken(string refreshToken)
        {
            return _client.RefreshToken(refreshToken);
        }

        public virtual Task<IAccessToken> RefreshTokenAsync(string refreshToken, CancellationToken cancellationToken = default)
        {
            return _client.RefreshTokenAsync(refreshToken, cancellationToken);
        }
        
        public virtual void RevokeToken(string accessToken)
        {
            _client.RevokeToken(accessToken);
        }

        public virtual Task RevokeTokenAsync(string accessToken, CancellationToken cancellationToken = default)
        {
            return _client.RevokeTokenAsync(accessToken, cancellationToken);
        }

        public virtual void EndSession(string idToken)
        {
            _client.EndSession(idToken);
        }
        
        public virtual Task EndSessionAsync(string idToken, CancellationToken cancellationToken = default)
        {
            return _client.EndSessionAsync(idToken, cancellationToken);
        }

        public virtual IUserInformation GetUserInformation(string accessToken)
        {
            return _client.GetUserInformation(accessToken);
        }

        public virtual Task<IUserInformation> GetUserInformationAsync(string accessToken, CancellationToken cancellationToken = default)
        {
            return _client.GetUserInformationAsync(accessToken, cancellationToken);
        }
    }
}
