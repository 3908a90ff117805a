/*
 * Builds the shared context for one run from its commands.
 */
namespace BRANODEX.Synchronization;

public interface ICommandHandlerContextFactory
{
    CommandHandlerContext CreateContext(IEnumerable<IChangeCommand> commands);
}
