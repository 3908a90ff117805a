/*
 * Describes a failed run: the commands still pending, the exceptions gathered, and whether a
 * handler called Fail. The two factory methods are the only way to create it, and they differ only
 * in that flag.
 */
namespace BRANODEX.Synchronization;

public class SynchronizationFailure
{
    private SynchronizationFailure(bool failCalled, IEnumerable<IChangeCommand>? failedCommands = null, IEnumerable<Exception>? exceptions = null)
    {
        FailCalled = failCalled;
        // Null inputs become empty collections, so readers need no null check.
        FailedCommands = failedCommands ?? [];
        Exceptions = exceptions ?? [];
    }

    public bool FailCalled { get; }
    public IEnumerable<IChangeCommand> FailedCommands { get; }
    public IEnumerable<Exception> Exceptions { get; }

    public static SynchronizationFailure ExplicitFail(IEnumerable<IChangeCommand> failedCommands, IEnumerable<Exception> exceptions)
    {
        return new SynchronizationFailure(true, failedCommands, exceptions);
    }

    public static SynchronizationFailure Fail(IEnumerable<IChangeCommand> failedCommands, IEnumerable<Exception> exceptions)
    {
        return new SynchronizationFailure(false, failedCommands, exceptions);
    }
}
