/*
 * Serves a named pipe with a fixed pool of listener loops. Each loop accepts one client, reads one
 * message, passes it to the message handler, writes back any non-empty reply and then disconnects.
 * Start and StartAsync launch the loops without awaiting them and return at once. Stop and
 * StopAsync cancel the shared token source, which ends each loop at its next wait or check.
 * Dispose only disposes that token source and does not cancel it.
 */
using System.IO.Pipes;

namespace BRANODEX.IO.Pipes;

public class NamedPipeServer(
        string pipeName,
        PipeSecurity pipeSecurity,
        int numberOfInstances,
        IMessageHandler messageHandler) : INamedPipeServer, IDisposable
{
    /// <summary>
    /// The server owns this source and every listener shares it; the tokens passed to StartAsync
    /// and StopAsync play no part in stopping the listeners.
    /// </summary>
    private readonly CancellationTokenSource _cancellationTokenSource = new();

    private string PipeName { get; } = !string.IsNullOrEmpty(pipeName)
            ? pipeName
            : throw new ArgumentNullException(nameof(pipeName));

    private PipeSecurity PipeSecurity { get; } = pipeSecurity
            ?? throw new ArgumentNullException(nameof(pipeSecurity));

    private int NumberOfInstances { get; } = numberOfInstances;

    private IMessageHandler MessageHandler { get; } = messageHandler
            ?? throw new ArgumentNullException(nameof(messageHandler));

    public void Start()
    {
        for (var i = 1; i <= NumberOfInstances; i++)
        {
            // The returned task is not awaited, so the loop runs in the background, and exceptions
            // not caught inside it are not surfaced here.
            StartInstanceAsync(_cancellationTokenSource.Token).ConfigureAwait(false);
        }
    }

    public Task StartAsync(CancellationToken cancellationToken = default)
    {
        for (var i = 1; i <= NumberOfInstances; i++)
        {
            StartInstanceAsync(_cancellationTokenSource.Token).ConfigureAwait(false);
        }

        return Task.CompletedTask;
    }

    private async Task StartInstanceAsync(CancellationToken cancellationToken = default)
    {
        // The instance limit equals the number of listeners, so creating more than that many
        // throws.
        // The loop replaces this listener after each connection until cancellation is
        // requested; each stream is disposed before the next one is created.
        while (cancellationToken.IsCancellationRequested == false)
        {
            // Message mode makes each client write arrive as one message, which ReadMessageAsync
            // reads whole.
            using var serverStream = new NamedPipeServerStream(
                pipeName: PipeName,
                direction: PipeDirection.InOut,
                maxNumberOfServerInstances: NumberOfInstances,
                transmissionMode: PipeTransmissionMode.Message,
                options: PipeOptions.Asynchronous,
                inBufferSize: 0,
                outBufferSize: 0,
                pipeSecurity: PipeSecurity);

            try
            {
                await serverStream.WaitForConnectionAsync(cancellationToken);

                if (serverStream.IsConnected)
                {
                    var message = await serverStream.ReadMessageAsync(cancellationToken);

                    // Only one request is handled per connection; a null or empty response writes
                    // nothing before the client is disconnected.
                    var response = await MessageHandler.HandleAsync(message, cancellationToken);

                    if (string.IsNullOrEmpty(response) == false)
                    {
                        await serverStream.WriteMessageAsync(response, cancellationToken);
                    }

                    // Disconnect ends the session; disposing the stream frees the instance.
                    serverStream.Disconnect();
                }
            }
            catch (IOException)
            {
                // An IOException, such as the client closing the pipe mid-exchange, drops this
                // connection, and the loop continues with a new instance.
                serverStream.Disconnect();
            }
            catch (OperationCanceledException)
            {
            }
        }
    }

    public void Stop()
    {
        _cancellationTokenSource.Cancel();
    }

    public Task StopAsync(CancellationToken cancellationToken = default)
    {
        _cancellationTokenSource.Cancel();

        return Task.CompletedTask;
    }

    #region IDisposable Support
    private bool _disposed;

    public void Dispose()
    {
        Dispose(true);
        GC.SuppressFinalize(this);
    }

    protected virtual void Dispose(bool disposing)
    {
        if (_disposed)
        {
            return;
        }

        if (disposing)
        {
            _cancellationTokenSource.Dispose();
        }

        _disposed = true;
    }
    #endregion
}
