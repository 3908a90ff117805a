/*
 * Turns a finished command-handler context into a synchronization result: success when no commands
 * remain pending, otherwise a failure that carries the pending commands and exceptions, built with
 * ExplicitFail only when the context reports HasFailed.
 */
using System.Linq;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PmOnlineCrmCommandHandlerContextEvaluator : ICommandHandlerContextEvaluator
    {
        public SynchronizationResult Evaluate(CommandHandlerContext context)
        {
            if (context.PendingCommands.Any())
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
}
