namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Picks the Base64 alphabet used for basic authentication credentials.
    /// </summary>
    public enum BasicAuthenticationMethod
    {
        Base64Encoded,
        Base64UrlEncoded,
        // The names the callers use; RFC 6749 form-encodes id and secret before Base64.
        Basic = Base64Encoded,
        UTF8 = Base64Encoded,
        Header = Base64Encoded,
        ContentParameters = Base64Encoded,
        Rfc6749 = Base64UrlEncoded,
        Unambiguous = Base64UrlEncoded
    }
}
