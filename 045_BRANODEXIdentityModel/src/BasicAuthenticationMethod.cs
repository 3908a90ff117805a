namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Picks the Base64 alphabet used for basic authentication credentials.
    /// </summary>
    public enum BasicAuthenticationMethod
    {
        Base64Encoded,
        Base64UrlEncoded
    }
}
