/*
 * Holds either a success with no failure details or a failure that carries details. The private
 * constructor limits creation to the two factory methods.
 */
namespace BRANODEX.Synchronization;

public class SynchronizationResult
{
    private SynchronizationResult()
    {
    }

    public bool Succeeded { get; private set; }
    public SynchronizationFailure? Failure { get; private set; }

    public static SynchronizationResult Success()
    {
        return new SynchronizationResult { Succeeded = true };
    }

    public static SynchronizationResult Failed(SynchronizationFailure failure)
    {
        return new SynchronizationResult { Failure = failure };
    }
}
