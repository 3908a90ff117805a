/*
 * Hands out AuthorizationClient instances that all share the handler chain, configuration and
 * options given here. Each client keeps its own _scope, so separate logins can use separate
 * clients from one factory.
 */
using System;

namespace BRANODEX.IdentityModel {
    public class AuthorizationClientFactory : IAuthorizationClientFactory {
        private readonly IMessageHandler _messageHandler;
        private readonly IIdentityModelConfiguration _configuration;
        private readonly AuthorizationClientOptions _authorizationClientOptions;

        /// <summary>
        /// Every argument is required; a null one throws ArgumentNullException, and options is
        /// checked and stored in one step.
        /// </summary>
        public AuthorizationClientFactory(IMessageHandler messageHandler,
                                          IIdentityModelConfiguration configuration,
                                          AuthorizationClientOptions options) {
            _ = messageHandler ?? throw new ArgumentNullException(nameof(messageHandler));
            _ = configuration ?? throw new ArgumentNullException(nameof(configuration));
            _authorizationClientOptions = options ?? throw new ArgumentNullException(nameof(options));

            _messageHandler = messageHandler;
            _configuration = configuration;
        }

        public IAuthorizationClient CreateClient() {
            return new AuthorizationClient(_messageHandler, _configuration, _authorizationClientOptions);
        }
    }
}
