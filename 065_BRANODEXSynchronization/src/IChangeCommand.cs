namespace BRANODEX.Synchronization;

/// <summary>
/// A change that the synchronization hands to its command handlers.
/// </summary>
public interface IChangeCommand
{
}
