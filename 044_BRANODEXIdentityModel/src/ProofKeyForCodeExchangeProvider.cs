/*
 * Hands out a single PKCE pair: the factory is called on the first request only and its result is
 * returned on every later call, so handlers sharing this provider send a matching challenge and
 * verifier.
 */
using System;

namespace BRANODEX.IdentityModel
{
    public class ProofKeyForCodeExchangeProvider : IProofKeyForCodeExchangeProvider
    {
        private IProofKeyForCodeExchange _proofKeyForCodeExchange;

        public ProofKeyForCodeExchangeProvider(IProofKeyForCodeExchangeFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
        }

        protected IProofKeyForCodeExchangeFactory Factory { get; }

        public IProofKeyForCodeExchange GetProofKeyForCodeExchange()
        {
            if (_proofKeyForCodeExchange == null)
            {
                _proofKeyForCodeExchange = Factory.Create();
            }    

            return _proofKeyForCodeExchange;
        }
    }
}
