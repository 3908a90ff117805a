/*
 * Tracks one synchronization run: which commands are still pending, whether any handler reported
 * success or failure, and the exceptions collected along the way.
 */
namespace BRANODEX.Synchronization;

public class CommandHandlerContext
{
    private HashSet<IChangeCommand> pendingCommands;
    private bool succeedCalled;
    private bool failCalled;
    private List<Exception> exceptions;

    public CommandHandlerContext(IEnumerable<IChangeCommand> commands)
    {
        Commands = commands ?? throw new ArgumentNullException(nameof(commands));
        // The set is a copy, so duplicate commands collapse to one entry, and Succeed removes them
        // by equality.
        pendingCommands = new HashSet<IChangeCommand>(commands);
        exceptions = new List<Exception>();
    }

    public IEnumerable<IChangeCommand> Commands { get; }
    public IEnumerable<IChangeCommand> PendingCommands => pendingCommands;
    public IEnumerable<Exception> Exceptions => exceptions.AsEnumerable();
    
    public bool HasFailed => failCalled;
    /// <summary>
    /// With an empty command list this stays false unless Succeed is still called.
    /// </summary>
    public bool HasSucceeded => succeedCalled && failCalled is false && pendingCommands.Any() is false;
    public bool HasExceptions => exceptions.Any();

    public void Succeed(IChangeCommand command)
    {
        succeedCalled = true;
        
        pendingCommands.Remove(command);
    }

    public void Fail(Exception? ex = null)
    {
        if (ex != null)
        {
            RegisterException(ex);
        }
        
        // This is set even when ex is null, so a failure with no exception still counts.
        failCalled = true;
    }

    public void RegisterException(Exception ex)
    {
        exceptions.Add(ex);
    }
}
