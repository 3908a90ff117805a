/*
 * Sets, reads and compares the state query parameter that ties a callback to the request that
 * started it. Any kind of message can carry state, and a random value can be generated for new
 * requests.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class StateExtensions
    {
        public static bool HasState(this IMessage message)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            return message.HasQueryParameter("state");
        }
        
        public static string GetState(this IMessage message)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (!message.HasState())
            {
                return null;
            }

            return message.GetQueryParameter("state")
                          .FirstOrDefault();
        }
        
        public static TMessage SetState<TMessage>(this TMessage message, string state)
            where TMessage : class, IMessage
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(state))
            {
                throw new ArgumentNullException(nameof(state));
            }

            // The setter's return value is dropped and the message itself is returned; it is the
            // same object, typed as TMessage.
            message.SetQueryParameter("state", state);

            return message;
        }

        /// <summary>
        /// Sets a new random state, which the callback must bring back unchanged.
        /// </summary>
        public static TMessage SetState<TMessage>(this TMessage message)
            where TMessage : class, IMessage
        {
            // Encodes 32 random bytes with GetBase64UrlString, giving a new value on every call.
            return message.SetState(CryptographyUtility.GetBase64UrlString(CryptographyUtility.GetRandomBytes(32)));
        }

        public static bool HasEqualStateAs(this IResponseMessage response, IRequestMessage request)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // If either the response or the request lacks state, the result is false, so two
            // messages that both lack state do not count as matching.
            if (!response.HasState())
            {
                return false;
            }

            if (!request.HasState())
            {
                return false;
            }
            
            // Compares only the first state value on each side, using invariant-culture string
            // comparison.
            return response.GetState()
                           .Equals(request.GetState(), StringComparison.InvariantCulture);
        }
    }
}
