/*
 * Turns response properties into string-typed claims, keeping only the keys that the configuration
 * lists in SupportedClaims.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Claims;

namespace BRANODEX.IdentityModel {
    public class ClaimReader : IClaimReader {

        public ClaimReader(IIdentityModelConfiguration identityModelConfiguration) {
            IdentityModelConfiguration = identityModelConfiguration ?? throw new ArgumentNullException(nameof(identityModelConfiguration));
        }

        protected IIdentityModelConfiguration IdentityModelConfiguration { get; }

        public IEnumerable<Claim> Read(IResponseMessage response) {
            _ = response ?? throw new ArgumentNullException(nameof(response));

            // Returns an empty list, not null, when nothing matches.
            IList<Claim> claims = new List<Claim>();
            foreach(var property in response.Properties) {
                if(IdentityModelConfiguration.SupportedClaims.Contains(property.Key)) {
                    // Each value becomes its own claim: a supported key "role" holding "admin" and
                    // "user" yields two claims, while unsupported keys and keys with no values add
                    // none.
                    foreach(String propertyValue in property.Value) {
                        Claim claim = new Claim(property.Key, propertyValue, ClaimValueTypes.String);
                        claims.Add(claim);
                    }
                }
            }

            return claims;
        }
    }
}
