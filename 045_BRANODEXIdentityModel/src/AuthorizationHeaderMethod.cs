namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Picks how the Authorization header is built.
    /// </summary>
    public enum AuthorizationHeaderMethod
    {
        BasicAuthentication,
        BearerToken
    }
}
