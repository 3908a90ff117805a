/*
 * Builds the handler chain for token requests and returns the client key token handler as its
 * entry point. ClientKeyTokenHandler sends clientkey grant requests, and each handler linked after
 * it checks the resulting context for one kind of error.
 */
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class MessageHandlerFactory : IMessageHandlerFactory
    {
        public IMessageHandler CreateMessageHandler()
        {
            // Every call creates new handler instances, so no chain is shared between callers.
            var clientKeyTokenHandler = new ClientKeyTokenHandler(new HttpClientMessageInvokerFactory());
            var accessDeniedHandler = new AccessDeniedHandler();
            var invalidClientHandler = new InvalidClientHandler();
            var invalidGrantHandler = new InvalidGrantHandler();
            var invalidReqestHandler = new InvalidRequestHandler();
            var invalidScopeHandler = new InvalidScopeHandler();
            var serverErrorHandler = new ServerErrorHandler();
            var temporaryUnavailableHandler = new TemporaryUnavailableHandler();
            var unauthorizedCliendHandler = new UnauthorizedClientHandler();
            var invalidClientKeyHandler = new InvalidClientKeyHandler();
            var unsupportedResponseTypeHandler = new UnsupportedResponseTypeHandler();
            var unsupportedTokenTypeHandler = new UnsupportedTokenTypeHandler();
            var invalidClientKeyHandler2 = new InvalidClientKeyHandler();
            var unexpectedErrorHandler = new UnexpectedErrorHandler();

            // Handlers are linked through chained SetNextHandler calls in the order written,
            // starting from the client key token handler and with UnexpectedErrorHandler placed at
            // the end of the sequence.
            clientKeyTokenHandler
                .SetNextHandler(accessDeniedHandler)
                .SetNextHandler(invalidClientHandler)
                .SetNextHandler(invalidGrantHandler)
                .SetNextHandler(invalidReqestHandler)
                .SetNextHandler(invalidScopeHandler)
                .SetNextHandler(serverErrorHandler)
                .SetNextHandler(temporaryUnavailableHandler)
                .SetNextHandler(unauthorizedCliendHandler)
                .SetNextHandler(invalidClientKeyHandler)
                .SetNextHandler(unsupportedResponseTypeHandler)
                .SetNextHandler(unsupportedTokenTypeHandler)
                .SetNextHandler(invalidClientKeyHandler2)
                .SetNextHandler(unexpectedErrorHandler);

            return clientKeyTokenHandler;
        }
    }
}
