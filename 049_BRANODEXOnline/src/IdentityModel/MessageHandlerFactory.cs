/*
 * Builds the chain of handlers that process OpenID Connect messages and returns its head. Handlers
 * for the token, refresh, introspection, user-info and revocation requests share one HTTP invoker
 * factory. The authorization-code and end-session steps share a web-view invoker factory built
 * from the dispatcher, profile path and cookie repository given to the constructor. The two PKCE
 * handlers share one provider. Handlers named after the OAuth 2.0 error codes follow, and state
 * validation is linked last. Each call builds a new chain from new objects.
 */
using System;
using System.Windows.Threading;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;

namespace BRANODEX.Online.IdentityModel
{
	public class MessageHandlerFactory : IMessageHandlerFactory
	{
        /// <summary>
        /// All three inputs are required; they are used only to build the web-view invoker factory,
        /// so the browser-based steps run on this dispatcher with this profile path and cookie
        /// repository.
        /// </summary>
        public MessageHandlerFactory(Dispatcher dispatcher, string profilePath, ICookieRepository cookieRepository)
        {
            Dispatcher = dispatcher ?? throw new ArgumentNullException(nameof(dispatcher));

            if (string.IsNullOrEmpty(profilePath))
            {
                throw new ArgumentNullException(nameof(profilePath));
            }

            ProfilePath = profilePath;
            CookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
        }

        protected Dispatcher Dispatcher { get; }

        protected string ProfilePath { get; }

        protected ICookieRepository CookieRepository { get;  }

        public IMessageHandler CreateMessageHandler()
        {
			// This one factory instance serves all five HTTP-based handlers created below.
			var httpClientMessageInvokerFactory = new HttpClientMessageInvokerFactory();

			var authorizationCodeTokenHandler = new AuthorizationCodeTokenHandler(httpClientMessageInvokerFactory);
			var refreshTokenHandler = new RefreshTokenHandler(httpClientMessageInvokerFactory);
			var introspectionHandler = new IntrospectionHandler(httpClientMessageInvokerFactory);
			var userInformationHandler = new UserInformationHandler(httpClientMessageInvokerFactory);
			var revocationHandler = new RevocationHandler(httpClientMessageInvokerFactory);

			// One provider instance is passed to both the code-challenge and code-verifier
			// handlers rather than each getting its own.
			var proofKeyForCodeExchangeFactory = new ProofKeyForCodeExchangeFactory();
			var proofKeyForCodeExchangeProvider = new ProofKeyForCodeExchangeProvider(proofKeyForCodeExchangeFactory);
			var addCodeChallengeHandler = new AddCodeChallengeHandler(proofKeyForCodeExchangeProvider);
			var addCodeVerifierHandler = new AddCodeVerifierHandler(proofKeyForCodeExchangeProvider);

			// Only the authorization-code and end-session handlers use the web view; the rest of
			// the chain does not touch the dispatcher.
			var webViewMessageInvokerFactory = new WebViewMessageInvokerFactory(Dispatcher, ProfilePath, CookieRepository);
			var authorizationCodeHandler = new AuthorizationCodeHandler(webViewMessageInvokerFactory);
			var endSessionHandler = new EndSessionHandler(webViewMessageInvokerFactory);

			// These handlers take no dependencies; their names follow OAuth 2.0 error codes such
			// as access_denied and invalid_grant, with UnexpectedErrorHandler and
			// ValidateStateHandler added after them.
			var accessDeniedHandler = new AccessDeniedHandler();
			var invalidClientHandler = new InvalidClientHandler();
			var invalidGrantHandler = new InvalidGrantHandler();
			var invalidRequestHandler = new InvalidRequestHandler();
			var invalidScopeHandler = new InvalidScopeHandler();
			var serverErrorHandler = new ServerErrorHandler();
			var temporaryUnavailableHandler = new TemporaryUnavailableHandler();
			var unauthorizedClientHandler = new UnauthorizedClientHandler();
			var unsupportedGrantTypeHandler = new UnsupportedGrantTypeHandler();
			var unsupportedResponseTypeHandler = new UnsupportedResponseTypeHandler();
			var unsupportedTokenTypeHandler = new UnsupportedTokenTypeHandler();
			var unexpectedErrorHandler = new UnexpectedErrorHandler();
			var validateStateHandler = new ValidateStateHandler();

			// Each SetNextHandler call is made on the result of the one before, starting from the
			// code-challenge handler. The written order is the link order when that result is the
			// handler just added.
			addCodeChallengeHandler
				.SetNextHandler(addCodeVerifierHandler)
				.SetNextHandler(authorizationCodeHandler)
				.SetNextHandler(refreshTokenHandler)
				.SetNextHandler(endSessionHandler)
				.SetNextHandler(authorizationCodeTokenHandler)
				.SetNextHandler(introspectionHandler)
				.SetNextHandler(userInformationHandler)
				.SetNextHandler(revocationHandler)
				.SetNextHandler(accessDeniedHandler)
				.SetNextHandler(invalidClientHandler)
				.SetNextHandler(invalidGrantHandler)
				.SetNextHandler(invalidRequestHandler)
				.SetNextHandler(invalidScopeHandler)
				.SetNextHandler(serverErrorHandler)
				.SetNextHandler(temporaryUnavailableHandler)
				.SetNextHandler(unauthorizedClientHandler)
				.SetNextHandler(unsupportedGrantTypeHandler)
				.SetNextHandler(unsupportedResponseTypeHandler)
				.SetNextHandler(unsupportedTokenTypeHandler)
				.SetNextHandler(unexpectedErrorHandler)
				.SetNextHandler(validateStateHandler);

            // Callers get the head of the chain; every call builds new handler objects, so
            // separate chains share only the constructor inputs.
            return addCodeChallengeHandler;
		}
	}
}
