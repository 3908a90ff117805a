using System;

namespace BRANODEX.IdentityModel {
    public class AccessToken : Token, IAccessToken {
        public String Authority { get; set; }

        public String ClientId { get; set; }

        public String Scope { get; set; }

        public String RefreshToken { get; set; }

        public String IdToken { get; set; }

        /// <summary>
        /// Returns the raw token value, so an AccessToken can be passed wherever its string form is
        /// expected.
        /// </summary>
        public override String ToString() {
            return Value;
        }
    }
}
