/*
 * Holds a user name and password and turns them into the Base64 token of a Basic authorization
 * header, built either from the raw values or after form-style escaping of each value.
 */
using System;
using System.Text;

namespace BRANODEX.IdentityModel
{
    public class BasicAuthentication
    {
        public BasicAuthentication(string userName, string password)
        {
            if (string.IsNullOrEmpty(userName))
            {
                throw new ArgumentNullException(nameof(userName));
            }

            UserName = userName;
            // The password may be null: concatenation treats null as empty, so user "u" with a
            // null password encodes "u:".
            Password = password;
        }

        public string UserName { get; }

        public string Password { get; }

        public string ToBase64UrlEncodedToken()
        {
            var encodedUserName = UrlEncode(UserName);
            var encodedPassword = UrlEncode(Password);

            return Convert.ToBase64String(Encoding.UTF8.GetBytes(encodedUserName + ":" + encodedPassword));
        }

        public string ToBase64EncodedToken()
        {
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(UserName + ":" + Password));
        }

        private static string UrlEncode(string value)
        {
            if (string.IsNullOrEmpty(value))
            {
                return string.Empty;
            }

            // EscapeDataString percent-escapes reserved characters, and spaces then become '+', so
            // "a b:c" becomes "a+b%3Ac" and no colon survives to confuse the separator.
            return Uri.EscapeDataString(value).Replace("%20", "+");
        }
    }
}
