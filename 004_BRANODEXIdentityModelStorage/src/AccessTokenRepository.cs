/*
 * Client side of access-token storage. Each method checks its arguments, packs them into a request
 * message and sends it through the named pipe client. The same message types are handled by
 * CountAccessTokenHandler, GetAccessTokenHandler and the other handlers here. Reads turn a null
 * reply into an empty result: zero, an empty sequence or null. Writes ignore the reply and return
 * the repository, so calls can be chained. Filters narrow from authority, to authority plus client
 * id, to all three.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using BRANODEX.IO.Pipes;

namespace BRANODEX.IdentityModel.Storage
{
    public class AccessTokenRepository : IAccessTokenRepository
    {
        public AccessTokenRepository(INamedPipeClient namedPipeClient)
        {
            // Every method sends through this client, so a null client is refused here rather than
            // at the first call.
            NamedPipeClient = namedPipeClient ?? throw new ArgumentNullException(nameof(namedPipeClient));
        }

        protected INamedPipeClient NamedPipeClient { get; }

        /// <summary>
        /// Counts every stored token for the authority. ClientId and Scope are left null, and
        /// CountAccessTokenHandler treats null as matching any client and any scope.
        /// </summary>
        public int Count(string authority)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var accessTokenRequest = new CountAccessTokenRequestMessage
            {
                Authority = authority
            };

            // The generic arguments name the response type first and the request type second.
            var accessTokenResponse = NamedPipeClient.Send<CountAccessTokenResponseMessage, CountAccessTokenRequestMessage>(accessTokenRequest);

            // A null reply is reported as zero, so a caller cannot tell a missing reply from an
            // empty store.
            if (accessTokenResponse == null)
            {
                return 0;
            }

            return accessTokenResponse.Count;
        }

        /// <summary>
        /// Client id must be non-empty because an empty one would be read by the handler as no
        /// client filter at all.
        /// </summary>
        public int Count(string authority, string clientId)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }

            var accessTokenRequest = new CountAccessTokenRequestMessage
            {
                Authority = authority,
                ClientId = clientId
            };

            var accessTokenResponse = NamedPipeClient.Send<CountAccessTokenResponseMessage, CountAccessTokenRequestMessage>(accessTokenRequest);

            if (accessTokenResponse == null)
            {
                return 0;
            }

            return accessTokenResponse.Count;
        }

        /// <summary>
        /// Scope is only checked for null, not for emptiness. CountAccessTokenHandler reads a null
        /// Scope as no filter and passes any other value, empty included, to ContainsScope.
        /// </summary>
        public int Count(string authority, string clientId, string scope)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }

            if (scope == null)
            {
                throw new ArgumentNullException(nameof(scope));
            }

            var accessTokenRequest = new CountAccessTokenRequestMessage
            {
                Authority = authority,
                ClientId = clientId,
                Scope = scope
            };

            var accessTokenResponse = NamedPipeClient.Send<CountAccessTokenResponseMessage, CountAccessTokenRequestMessage>(accessTokenRequest);

            if (accessTokenResponse == null)
            {
                return 0;
            }

            return accessTokenResponse.Count;
        }

        /// <summary>
        /// Returns the reply's token array as the sequence. When nothing matches,
        /// GetAccessTokenHandler still sends an empty array, not null.
        /// </summary>
        public IEnumerable<IAccessToken> Get(string authority)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var accessTokenRequest = new GetAccessTokenRequestMessage
            {
                Authority = authority
            };

            var accessTokenResponse = NamedPipeClient.Send<GetAccessTokenResponseMessage, GetAccessTokenRequestMessage>(accessTokenRequest);

            if (accessTokenResponse == null)
            {
                return Enumerable.Empty<IAccessToken>();
            }

            return accessTokenResponse.AccessTokens;
        }

        public IEnumerable<IAccessToken> Get(string authority, string clientId)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }

            var accessTokenRequest = new GetAccessTokenRequestMessage
            {
                Authority = authority,
                ClientId = clientId
            };

            var accessTokenResponse = NamedPipeClient.Send<GetAccessTokenResponseMessage, GetAccessTokenRequestMessage>(accessTokenRequest);

            if (accessTokenResponse == null)
            {
                return Enumerable.Empty<IAccessToken>();
            }

            return accessTokenResponse.AccessTokens;
        }

        /// <summary>
        /// The handler matches scopes with ContainsScope, so more than one token can come back.
        /// Only the first in the reply is returned. The result is null when none match or no reply
        /// arrives.
        /// </summary>
        public IAccessToken Get(string authority, string clientId, string scope)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }

            if (scope == null)
            {
                throw new ArgumentNullException(nameof(scope));
            }

            var accessTokenRequest = new GetAccessTokenRequestMessage
            {
                Authority = authority,
                ClientId = clientId,
                Scope = scope
            };

            var accessTokenResponse = NamedPipeClient.Send<GetAccessTokenResponseMessage, GetAccessTokenRequestMessage>(accessTokenRequest);

            if (accessTokenResponse == null)
            {
                return null;
            }

            // FirstOrDefault gives null on the empty array GetAccessTokenHandler sends when
            // nothing matches.
            return accessTokenResponse.AccessTokens.FirstOrDefault();
        }

        /// <summary>
        /// AddOrUpdateAccessTokenHandler updates a stored token with the same authority, client id
        /// and scope, or adds this one. Map converts the token to the AccessToken type the request
        /// message carries.
        /// </summary>
        public IAccessTokenRepository AddOrUpdate(IAccessToken accessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            var accessTokenRequest = new AddOrUpdateAccessTokenRequestMessage
            {
                AccessToken = accessToken.Map()
            };

            // The reply carries no data, so it is not read. The call is made only for its effect.
            NamedPipeClient.Send<AddOrUpdateAccessTokenResponseMessage, AddOrUpdateAccessTokenRequestMessage>(accessTokenRequest);

            return this;
        }

        /// <summary>
        /// Removal uses the same narrowing filters as Count and Get, and its reply is likewise
        /// ignored.
        /// </summary>
        public IAccessTokenRepository Remove(string authority)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var accessTokenRequest = new RemoveAccessTokenRequestMessage
            {
                Authority = authority
            };

            NamedPipeClient.Send<RemoveAccessTokenResponseMessage, RemoveAccessTokenRequestMessage>(accessTokenRequest);

            return this;
        }

        public IAccessTokenRepository Remove(string authority, string clientId)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }

            var accessTokenRequest = new RemoveAccessTokenRequestMessage
            {
                Authority = authority,
                ClientId = clientId
            };

            NamedPipeClient.Send<RemoveAccessTokenResponseMessage, RemoveAccessTokenRequestMessage>(accessTokenRequest);

            return this;
        }

        /// <summary>
        /// As in Count and Get, scope may be empty but not null.
        /// </summary>
        public IAccessTokenRepository Remove(string authority, string clientId, string scope)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }

            if (scope == null)
            {
                throw new ArgumentNullException(nameof(scope));
            }

            var accessTokenRequest = new RemoveAccessTokenRequestMessage
            {
                Authority = authority,
                ClientId = clientId,
                Scope = scope
            };

            NamedPipeClient.Send<RemoveAccessTokenResponseMessage, RemoveAccessTokenRequestMessage>(accessTokenRequest);

            return this;
        }

        /// <summary>
        /// ClearAccessTokenHandler answers this request by emptying its whole collection, whatever
        /// the authority.
        /// </summary>
        public IAccessTokenRepository Clear()
        {
            var accessTokenRequest = new ClearAccessTokenRequestMessage();

            NamedPipeClient.Send<ClearAccessTokenResponseMessage, ClearAccessTokenRequestMessage>(accessTokenRequest);

            return this;
        }
    }
}
