/*
 * One link in a chain of handlers, each acting on a shared context; SetNextHandler attaches a
 * successor and returns a handler.
 */
using System.Threading.Tasks;
using System.Threading;

namespace BRANODEX.IdentityModel
{
    public interface IMessageHandler
    {
        void Handle(IContext context);
        Task HandleAsync(IContext context, CancellationToken cancellationToken = default);
        IMessageHandler SetNextHandler(IMessageHandler handler);
    }
}
