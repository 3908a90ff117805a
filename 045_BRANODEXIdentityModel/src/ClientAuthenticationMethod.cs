namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Picks whether client credentials go in the request parameters or in a header.
    /// </summary>
    public enum ClientAuthenticationMethod
    {
        Parameters,
        Header
    }
}
