/*
 * Starts and stops the token store by forwarding each call to the named pipe server it wraps. It
 * adds no state or checks of its own, so the pipe server given to the constructor must be non-null
 * before any call.
 */
using BRANODEX.IO.Pipes;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class TokenServer : ITokenServer
    {
        public TokenServer(INamedPipeServer namedPipeServer)
        {
            NamedPipeServer = namedPipeServer;
        }

        protected virtual INamedPipeServer NamedPipeServer { get; }

        public void Start()
        {
            NamedPipeServer.Start();
        }

        public Task StartAsync(CancellationToken cancellationToken = default)
        {
            return NamedPipeServer.StartAsync(cancellationToken);
        }

        public void Stop()
        {
            NamedPipeServer.Stop();
        }

        public Task StopAsync(CancellationToken cancellationToken = default)
        {
            return NamedPipeServer.StopAsync(cancellationToken);
        }
    }
}
