/*
 * Wires a service from handlers and an evaluator, using the default context factory and a provider
 * that returns the handlers in the given order.
 */
namespace BRANODEX.Synchronization;

public class SynchronizationServiceFactory
{
    public static SynchronizationService Create(IEnumerable<ICommandHandler> handlers, ICommandHandlerContextEvaluator evaluator)
    {
        var contextFactory = new CommandHandlerContextFactory();
        var provider = new CommandHandlerProvider(handlers);
        
        return new SynchronizationService(contextFactory, provider, evaluator);
    }
}
