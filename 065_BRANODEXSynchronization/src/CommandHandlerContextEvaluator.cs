/*
 * Turns a finished context into a result. Fail leads to an explicit failure; any other unmet
 * success condition, such as commands left pending, leads to a plain failure.
 */
namespace BRANODEX.Synchronization;

public class CommandHandlerContextEvaluator : ICommandHandlerContextEvaluator
{
    public SynchronizationResult Evaluate(CommandHandlerContext context)
    {
        if (!context.HasSucceeded)
        {
            if (!context.HasFailed)
            {
                return SynchronizationResult.Failed(SynchronizationFailure.Fail(context.PendingCommands, context.Exceptions));
            }
            
            return SynchronizationResult.Failed(SynchronizationFailure.ExplicitFail(context.PendingCommands, context.Exceptions));
        }
        
        return SynchronizationResult.Success();
    }
}
