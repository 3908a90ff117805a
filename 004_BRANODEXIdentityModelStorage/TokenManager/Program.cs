using System.Threading;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.IO.Pipes;

namespace BRANODEX.TokenManager
{
    /// <summary>
    /// Keeps the user's access tokens and browser cookies in memory and serves them on the user's
    /// "TokenServer" pipe until the process ends.
    /// </summary>
    internal static class Program
    {
        private static void Main()
        {
            var accessTokens = new AccessTokenCollection();
            var cookies = new CookieCollection();

            var handler = new AddOrUpdateAccessTokenHandler(accessTokens);
            handler.SetNextHandler(new GetAccessTokenHandler(accessTokens))
                .SetNextHandler(new CountAccessTokenHandler(accessTokens))
                .SetNextHandler(new RemoveAccessTokenHandler(accessTokens))
                .SetNextHandler(new ClearAccessTokenHandler(accessTokens))
                .SetNextHandler(new AddOrUpdateCookieHandler(cookies))
                .SetNextHandler(new GetCookieHandler(cookies))
                .SetNextHandler(new CountCookieHandler(cookies))
                .SetNextHandler(new RemoveCookieHandler(cookies))
                .SetNextHandler(new ClearCookieHandler(cookies));

            var options = new NamedPipeServerOptions { PipeName = PipeNameProvider.GetUserPipeName("TokenServer") };
            using var namedPipeServer = new NamedPipeServer(options.PipeName, options.PipeSecurity, options.NumberOfInstances, new NamedPipeServerMessageHandler(handler));

            new TokenServer(namedPipeServer).Start();
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
