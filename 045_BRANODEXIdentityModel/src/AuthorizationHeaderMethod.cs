namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Picks how the Authorization header is built.
    /// </summary>
    public enum AuthorizationHeaderMethod
    {
        BasicAuthentication,
        BearerToken,
        // The names the callers use; only revocation with a bearer header acts otherwise.
        ResourceEndPoints = BasicAuthentication,
        None = BasicAuthentication,
        Basic = BasicAuthentication,
        DefaultToQuery = BasicAuthentication,
        HttpRequestMessage = BasicAuthentication,
        Scheme = BasicAuthentication,
        StringConversion = BasicAuthentication,
        RevocationOfAccessTokensEndpoint = BearerToken
    }
}
