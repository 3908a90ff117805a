/*
 * Runs one synchronization: it builds a context from the commands, passes it through each provided
 * handler in order, then lets the evaluator turn the final context into the result. Every handler
 * reads and changes that single context.
 */
namespace BRANODEX.Synchronization;

public class SynchronizationService : ISynchronizationService
{
    private ICommandHandlerContextFactory contextFactory;
    private ICommandHandlerProvider handlerProvider;
    private ICommandHandlerContextEvaluator evaluator;

    public SynchronizationService(
        ICommandHandlerContextFactory contextFactory,
        ICommandHandlerProvider handlerProvider,
        ICommandHandlerContextEvaluator evaluator)
    {
        this.contextFactory = contextFactory ?? throw new ArgumentNullException(nameof(contextFactory));
        this.handlerProvider = handlerProvider ?? throw new ArgumentNullException(nameof(handlerProvider));
        this.evaluator = evaluator ?? throw new ArgumentNullException(nameof(evaluator));
    }

    public async Task<SynchronizationResult> SynchronizeAsync(IEnumerable<IChangeCommand> commands,
        CancellationToken cancellationToken = default)
    {
        // With the default factory, each call gets a new context.
        var context = contextFactory.CreateContext(commands);
        var handlers = handlerProvider.GetHandlers(context);
        
        foreach (var handler in handlers)
        {
            await handler.HandleAsync(context, cancellationToken);

            // A Fail from any handler stops later handlers, but the evaluator still runs and
            // reports an explicit failure.
            if (context.HasFailed)
                break;
        }

        return evaluator.Evaluate(context);
    }
}
