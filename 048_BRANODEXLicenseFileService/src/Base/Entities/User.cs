namespace BRANODEX.LicenseFileService.Base.Entities
{
    /// <summary>
    /// A user of the service as it answers a login: the bearer token to send with later requests.
    /// </summary>
    public class User
    {
        public string Password { get; set; }

        public string Token { get; set; }
    }
}
