/*
 * Declares a token server lifecycle with paired blocking and asynchronous start and stop
 * operations.
 */
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public interface ITokenServer
    {
        void Start();
        Task StartAsync(CancellationToken cancellationToken = default);

        void Stop();
        Task StopAsync(CancellationToken cancellationToken = default);
    }
}
