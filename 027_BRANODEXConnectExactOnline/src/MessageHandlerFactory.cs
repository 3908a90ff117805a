using System;
using System.Windows.Threading;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;

namespace BRANODEX.Connect.ExactOnline
{
    /// <summary>
    /// Builds the chain of responsibility that handles every identity request and response. The
    /// first handler returned is the chain's entry point.
    /// </summary>
    public class MessageHandlerFactory : IMessageHandlerFactory
    {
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
        protected ICookieRepository CookieRepository { get; }
        protected string ProfilePath { get; }

        public IMessageHandler CreateMessageHandler()
        {
            var httpClientMessageInvokerFactory = new HttpClientMessageInvokerFactory();

            var authorizationCodeTokenHandler = new AuthorizationCodeTokenHandler(httpClientMessageInvokerFactory);
            var refreshTokenHandler = new RefreshTokenHandler(httpClientMessageInvokerFactory);
            var introspectionHandler = new IntrospectionHandler(httpClientMessageInvokerFactory);
            var userInformationHandler = new UserInformationHandler(httpClientMessageInvokerFactory);
            var revocationHandler = new RevocationHandler(httpClientMessageInvokerFactory);

            // The challenge and verifier handlers share one PKCE provider, so the verifier sent
            // with the token request matches the challenge sent at authorize.
            var proofKeyForCodeExchangeProvider = new ProofKeyForCodeExchangeProvider(new ProofKeyForCodeExchangeFactory());

            var addCodeChallengeHandler = new AddCodeChallengeHandler(proofKeyForCodeExchangeProvider);
            var addCodeVerifierHandler = new AddCodeVerifierHandler(proofKeyForCodeExchangeProvider);

            // The authorize and end-session steps run in a WebView2 window on the UI dispatcher,
            // using the per-user profile folder and the shared cookies.
            var webViewMessageInvokerFactory = new WebViewMessageInvokerFactory(Dispatcher, ProfilePath, CookieRepository);

            var authorizationCodeHandler = new AuthorizationCodeHandler(webViewMessageInvokerFactory);
            var endSessionHandler = new EndSessionHandler(webViewMessageInvokerFactory);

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
            var unexpectedError = new UnexpectedErrorHandler();

            var validateStateHandler = new ValidateStateHandler();

            // Order matters: the PKCE challenge must be added before the browser authorize step
            // and the verifier before the code-for-token exchange, which comes later in the chain.
            // The error handlers follow the request steps, with the catch-all unexpected-error
            // handler near the end.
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
                .SetNextHandler(unexpectedError)
                .SetNextHandler(validateStateHandler);

            return addCodeChallengeHandler;
        }
    }
}
