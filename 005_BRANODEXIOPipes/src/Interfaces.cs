namespace BRANODEX.IO.Pipes;

public interface INamedPipeClient
{
    Task<string?> SendAsync(string message, CancellationToken cancellationToken = default);

    string? Send(string message);
}

public interface INamedPipeServer
{
    void Start();

    Task StartAsync(CancellationToken cancellationToken = default);

    void Stop();

    Task StopAsync(CancellationToken cancellationToken = default);
}

public interface IMessageHandler
{
    Task<string> HandleAsync(string message, CancellationToken cancellationToken);
}

public interface INamedPipeNameProvider
{
    string GetUserPipeName(string name);
}

public interface INamedPipeClientFactory
{
    INamedPipeClient CreateClient();
}
