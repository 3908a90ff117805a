/*
 * Builds NamedPipeClient instances. The instance method reuses the name and timeout checked once
 * at construction, while the static overload checks its own arguments for a one-off client. Each
 * call returns a new client.
 */
namespace BRANODEX.IO.Pipes;

public class NamedPipeClientFactory(string pipeName, int connectionTimeout = 10000) : INamedPipeClientFactory
{
    protected string PipeName { get; } = !string.IsNullOrEmpty(pipeName)
            ? pipeName
            : throw new ArgumentNullException(nameof(pipeName));

    protected int ConnectionTimeout { get; } = connectionTimeout;

    public INamedPipeClient CreateClient() => new NamedPipeClient(PipeName, ConnectionTimeout);

    public static INamedPipeClient CreateClient(string pipeName, int connectionTimeout = 10000)
    {
        if (string.IsNullOrEmpty(pipeName))
        {
            throw new ArgumentNullException(nameof(pipeName));
        }

        return new NamedPipeClient(pipeName, connectionTimeout);
    }
}
