/*
 * Sends one UTF-8 text message over a local named pipe and returns the single reply, opening a
 * fresh connection per call and closing it once the reply is read. The synchronous Send runs
 * SendAsync on a thread-pool thread and blocks on its result.
 */
using System.IO.Pipes;

namespace BRANODEX.IO.Pipes;

public class NamedPipeClient(string pipeName, int connectionTimeout = 10000) : INamedPipeClient
{
    protected string PipeName { get; } = !string.IsNullOrEmpty(pipeName)
        ? pipeName
        : throw new ArgumentNullException(nameof(pipeName));

    protected int ConnectionTimeout { get; } = connectionTimeout;

    public async Task<string?> SendAsync(string message, CancellationToken cancellationToken = default)
    {
        if (message == null)
        {
            throw new ArgumentNullException(nameof(message));
        }

        using var clientStream = new NamedPipeClientStream(
            ".",
            pipeName: PipeName,
            direction: PipeDirection.InOut,
            options: PipeOptions.Asynchronous);

        // ConnectionTimeout is in milliseconds; if no server instance accepts within it,
        // ConnectAsync throws TimeoutException rather than returning.
        await clientStream.ConnectAsync(ConnectionTimeout, cancellationToken);

        if (clientStream.IsConnected == false)
        {
            return null;
        }

        // Message read mode is set after connecting so ReadMessageAsync can use IsMessageComplete
        // to find where the server's reply ends.
        clientStream.ReadMode = PipeTransmissionMode.Message;

        await clientStream.WriteMessageAsync(message, cancellationToken);

        return await clientStream.ReadMessageAsync(cancellationToken);
    }

    /// <summary>
    /// Sends a message and waits synchronously for the reply.
    /// </summary>
    /// <exception cref="ArgumentNullException"></exception>
    public string? Send(string message)
    {
        if (string.IsNullOrEmpty(message))
        {
            throw new ArgumentNullException(nameof(message));
        }

        return  Task.Run(async () => await SendAsync(message)).GetAwaiter().GetResult();
    }
}
