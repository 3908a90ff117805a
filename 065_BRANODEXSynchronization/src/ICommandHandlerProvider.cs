/*
 * Chooses the ordered handlers to run for a given context.
 */
namespace BRANODEX.Synchronization;

public interface ICommandHandlerProvider
{
    IEnumerable<ICommandHandler> GetHandlers(CommandHandlerContext context);
}
