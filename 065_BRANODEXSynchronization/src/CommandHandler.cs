/*
 * Hands each command of type TCommand from the shared context to HandleCommandAsync, one at a time
 * and in the context's order.
 */
namespace BRANODEX.Synchronization;

public abstract class CommandHandler<TCommand> : ICommandHandler where TCommand : class 
{
    public virtual async Task HandleAsync(CommandHandlerContext context, CancellationToken cancellationToken = default)
    {
        foreach (var command in context.Commands.OfType<TCommand>())
        {
            await HandleCommandAsync(context, command, cancellationToken);

            // This check runs after each command, so a Fail call skips the remaining commands of
            // this type.
            if (context.HasFailed)
                break;
        }
    }

    protected abstract Task HandleCommandAsync(CommandHandlerContext context, TCommand command, CancellationToken cancellationToken = default);
}
