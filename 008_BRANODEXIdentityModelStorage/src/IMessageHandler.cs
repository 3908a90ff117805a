/*
 * Declares a chained handler that processes a shared context, synchronously or asynchronously, and
 * links to a successor handler.
 */
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public interface IMessageHandler
    {
        void Handle(IContext context);
        Task HandleAsync(IContext context, CancellationToken cancellationToken = default);
        IMessageHandler SetNextHandler(IMessageHandler handler);
    }
}
