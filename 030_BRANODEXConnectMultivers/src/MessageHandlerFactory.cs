/*
 * Builds one chain of identity-model message handlers and hands back its first link. Backchannel
 * handlers share an HTTP invoker factory. The two PKCE handlers share one provider. Frontchannel
 * handlers share a WebView invoker factory built from the given dispatcher, profile path and
 * cookie repository. OAuth error handlers and a state validator follow. The order of the
 * SetNextHandler calls fixes the order of the links. Each call creates a fresh set of handlers.
 */
using System;
using System.Windows.Threading;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;

namespace BRANODEX.Connect.Multivers
{
    public class MessageHandlerFactory : IMessageHandlerFactory
    {
        /// <summary>
        /// All three dependencies are required; a null dispatcher or cookie repository, or an empty
        /// profile path, throws.
        /// </summary>
        public MessageHandlerFactory(Dispatcher dispatcher, String profilePath, ICookieRepository cookieRepository)
        {
            Dispatcher = dispatcher ?? throw new ArgumentNullException(nameof(dispatcher));
            if (String.IsNullOrEmpty(profilePath)) throw new ArgumentNullException(nameof(profilePath));
            ProfilePath = profilePath;
            CookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
        }

        protected Dispatcher Dispatcher { get; }
        protected String ProfilePath { get; }
        protected ICookieRepository CookieRepository { get; }

        public IMessageHandler CreateMessageHandler()
        {
            // Backchannel

            var backchannelInvokerFactory = new HttpClientMessageInvokerFactory();
            // All five backchannel handlers share a single HttpClientMessageInvokerFactory
            // instance.
            var authorizationCodeTokenHandler = new AuthorizationCodeTokenHandler(backchannelInvokerFactory);
            var refreshTokenHandler = new RefreshTokenHandler(backchannelInvokerFactory);
            var introspectionHandler = new IntrospectionHandler(backchannelInvokerFactory);
            var userInformationHandler = new UserInformationHandler(backchannelInvokerFactory);
            var revocationHandler = new RevocationHandler(backchannelInvokerFactory);

            // Proof Key For Code Exchange

            var proofKeyForCodeExchangeFactory = new ProofKeyForCodeExchangeFactory();
            // One provider instance goes to both handlers, so the code challenge added to the
            // authorization request and the code verifier added to the token request come from the
            // same provider.
            var proofKeyForCodeExchangeProvider = new ProofKeyForCodeExchangeProvider(proofKeyForCodeExchangeFactory);
            var addCodeChallengeHandler = new AddCodeChallengeHandler(proofKeyForCodeExchangeProvider);
            var addCodeVerifierHandler = new AddCodeVerifierHandler(proofKeyForCodeExchangeProvider);

            // Frontchannel

            var frontchannelInvokerFactory = new WebViewMessageInvokerFactory(Dispatcher, ProfilePath, CookieRepository);

            // The authorization code and end-session handlers use the WebView invoker, which runs
            // on the dispatcher passed in.
            var authorizationCodeHandler = new AuthorizationCodeHandler(frontchannelInvokerFactory);
            var endSessionHandler = new EndSessionHandler(frontchannelInvokerFactory);

            // Error Handling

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

            // Created apart from the specific error handlers and linked after all of them, ahead
            // of only the state validator.
            var unexpectedErrorHandler = new UnexpectedErrorHandler();

            var validateStateHandler = new ValidateStateHandler();

            // Links the handlers in the written order, PKCE first, then frontchannel and
            // backchannel requests, then error handling, with state validation last. Moving a call
            // changes where that handler sits in the chain.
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

            // Only the first link is returned; callers reach every other handler through it.
            return addCodeChallengeHandler;
        }
    }
}
