/*
 * Creates a fresh context for each call. The method is virtual, letting a subclass return a
 * derived context.
 */
namespace BRANODEX.Synchronization;

public class CommandHandlerContextFactory : ICommandHandlerContextFactory
{
    public virtual CommandHandlerContext CreateContext(IEnumerable<IChangeCommand> commands)
    {
        return new CommandHandlerContext(commands);
    }
}
