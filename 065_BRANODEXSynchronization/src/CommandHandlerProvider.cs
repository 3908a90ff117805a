/*
 * Returns the same fixed handler sequence for every run and ignores the context; the service runs
 * handlers in that sequence's order.
 */
namespace BRANODEX.Synchronization;

public class CommandHandlerProvider : ICommandHandlerProvider
{
    private IEnumerable<ICommandHandler> handlers;

    public CommandHandlerProvider(IEnumerable<ICommandHandler> handlers)
    {
        this.handlers = handlers ?? throw new ArgumentNullException(nameof(handlers));
    }

    public IEnumerable<ICommandHandler> GetHandlers(CommandHandlerContext context)
    {
        return handlers;
    }
}
