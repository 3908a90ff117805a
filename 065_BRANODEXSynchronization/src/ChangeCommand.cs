/*
 * Wraps a required resource for a change command, and a null resource is rejected at construction.
 */
namespace BRANODEX.Synchronization;

public abstract class ChangeCommand<TResource> : IChangeCommand where TResource : class
{
    protected ChangeCommand(TResource resource)
    {
        Resource = resource ?? throw new ArgumentNullException(nameof(resource));
    }

    public TResource Resource { get; }
}
