/*
 * Reads and writes whole UTF-8 text messages on a message-mode pipe, so client and server exchange
 * exactly one string per message.
 */
using System.IO.Pipes;
using System.Text;

namespace BRANODEX.IO.Pipes;

public static class PipeStreamExtensions
{
    public static async Task<string> ReadMessageAsync(
        this PipeStream stream,
        CancellationToken cancellationToken = default)
    {
        if (stream == null)
        {
            throw new ArgumentNullException(nameof(stream));
        }

        var responseBuilder = new StringBuilder();
        var decoder = Encoding.UTF8.GetDecoder();

        do
        {
            // Reads in chunks of up to 1024 bytes until the pipe reports the message complete; a
            // 2500-byte message takes reads of 1024, 1024 and 452 bytes.
            var buffer = new byte[1024];
            var numberOfBytesRead = await stream.ReadAsync(buffer, 0, buffer.Length, cancellationToken);

            if (numberOfBytesRead > 0)
            {
                // A shared decoder carries a multi-byte UTF-8 character split across a chunk
                // boundary over to the next chunk.
                var chars = new char[Encoding.UTF8.GetMaxCharCount(numberOfBytesRead)];
                // Passing IsMessageComplete as the flush flag makes the last chunk emit any
                // decoder state still pending.
                var charCount = decoder.GetChars(buffer, 0, numberOfBytesRead, chars, 0, stream.IsMessageComplete);
                responseBuilder.Append(chars, 0, charCount);
            }
        }
        while (stream.IsMessageComplete == false);

        return responseBuilder.ToString();
    }

    public static async Task WriteMessageAsync(
        this PipeStream stream,
        string value,
        CancellationToken cancellationToken = default)
    {
        if (stream == null)
        {
            throw new ArgumentNullException(nameof(stream));
        }

        if (string.IsNullOrEmpty(value))
        {
            // Empty strings are rejected as well, so a caller cannot send a zero-length message.
            throw new ArgumentNullException(nameof(value));
        }

        var buffer = Encoding.UTF8.GetBytes(value);

        await stream.WriteAsync(buffer, 0, buffer.Length, cancellationToken);
        await stream.FlushAsync(cancellationToken);
        // Blocks until the other end has read every written byte, so the method returns only after
        // the peer has taken the whole message.
        stream.WaitForPipeDrain();
    }
}
