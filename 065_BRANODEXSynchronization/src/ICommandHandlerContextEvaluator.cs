/*
 * Maps a finished context to the synchronization result returned to callers.
 */
namespace BRANODEX.Synchronization;

public interface ICommandHandlerContextEvaluator
{
    SynchronizationResult Evaluate(CommandHandlerContext context);
}
