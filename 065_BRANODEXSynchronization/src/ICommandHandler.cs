/*
 * A step that processes the context's commands and records outcomes in it.
 */
namespace BRANODEX.Synchronization;

public interface ICommandHandler
{
    Task HandleAsync(CommandHandlerContext context, CancellationToken cancellationToken = default);
}
