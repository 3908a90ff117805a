/*
 * Builds the chain of message handlers used for authorization requests. Each CreateMessageHandler
 * call creates fresh handlers. Back-channel steps (token, refresh, introspection, user information
 * and revocation) share one HTTP invoker factory. The authorization and end-session steps share a
 * web-view invoker factory built from the dispatcher, profile path and cookie repository given to
 * the constructor. The handlers are linked through SetNextHandler and the head of the chain is
 * returned, so every message enters at the code challenge handler.
 */
using System;
using System.Windows.Threading;

using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;

namespace BRANODEX.Connect.Visma
{
    public class MessageHandlerFactory : IMessageHandlerFactory
    {
        /// <summary>
        /// All three arguments are required and are only stored here. They are used later, when
        /// CreateMessageHandler builds the web-view invoker factory.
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

        protected Dispatcher Dispatcher
        {
            get;
        }

        protected ICookieRepository CookieRepository
        {
            get;
        }

        protected string ProfilePath
        {
            get;
        }

        public IMessageHandler CreateMessageHandler()
        {
            // One HTTP invoker factory per chain is shared by all five back-channel handlers
            // created below.
            var messageInvokerFactory = new HttpClientMessageInvokerFactory();

            var authorizationCodeTokenHandler = new AuthorizationCodeTokenHandler(messageInvokerFactory);
            var refreshTokenHandler = new RefreshTokenHandler(messageInvokerFactory);
            var introspectionHandler = new IntrospectionHandler(messageInvokerFactory);
            var userInformationHandler = new UserInformationHandler(messageInvokerFactory);
            var revocationHandler = new RevocationHandler(messageInvokerFactory);

            // A single provider instance goes to both the challenge and the verifier handlers.
            // Whatever it keeps is therefore shared between them within one chain, but not with
            // chains from other calls.
            var proofKeyForCodeExchangeProvider = new ProofKeyForCodeExchangeProvider(new ProofKeyForCodeExchangeFactory());

            var addCodeChallengeHandler = new AddCodeChallengeHandler(proofKeyForCodeExchangeProvider);
            var addCodeVerifierHandler = new AddCodeVerifierHandler(proofKeyForCodeExchangeProvider);

            // Only the authorization code and end-session handlers use this factory; the other
            // handlers never receive the dispatcher, profile path or cookie repository.
            var webViewMessageInvokerFactory = new WebViewMessageInvokerFactory(Dispatcher, ProfilePath, CookieRepository);

            var authorizationCodeHandler = new AuthorizationCodeHandler(webViewMessageInvokerFactory);
            var endSessionHandler = new EndSessionHandler(webViewMessageInvokerFactory);

            // The error handlers, one per error kind, take no dependencies and are placed after
            // the request handlers in the chain.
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

            // Order matters. The code challenge and verifier handlers come first, ahead of the
            // authorization code, token and other request handlers. The error handlers follow, and
            // the state validation handler is the last link.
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

            return addCodeChallengeHandler;
        }
    }
}
