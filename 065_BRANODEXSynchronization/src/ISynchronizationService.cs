/*
 * Entry point: runs commands through handlers and reports one overall result.
 */
namespace BRANODEX.Synchronization;

public interface ISynchronizationService
{
    Task<SynchronizationResult> SynchronizeAsync(IEnumerable<IChangeCommand> commands,
        CancellationToken cancellationToken = default);
}
