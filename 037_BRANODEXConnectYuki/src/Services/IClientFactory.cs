namespace BRANODEX.Connect.Yuki.Services
{
    /// <summary>
    /// The access key is given only here; IClient methods never take it.
    /// </summary>
    public interface IClientFactory
    {
        /// <summary>
        /// Create a YukiClient
        /// </summary>
        IClient CreateClient(string accessKey);
    }
}
