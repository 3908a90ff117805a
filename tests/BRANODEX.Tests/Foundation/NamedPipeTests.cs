using System;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.IO.Pipes;
using Xunit;

namespace BRANODEX.Tests.Foundation
{
    // Mono on Linux has no message-mode pipes (PlatformNotSupportedException), so the server side
    // cannot be run here; the client's paths that need no server are tested.
    public class NamedPipeTests
    {
        [Fact]
        public void ClientWithoutServerTimesOutAfterItsConnectionTimeout()
        {
            var client = new NamedPipeClientFactory("BRANODEX.Tests." + Guid.NewGuid().ToString("N"), 300).CreateClient();

            var error = Assert.ThrowsAny<Exception>(() => client.Send("ping"));

            Assert.IsType<TimeoutException>(error is AggregateException ? error.InnerException : error);
        }

        [Fact]
        public void EmptyMessageAndEmptyPipeNameAreRefused()
        {
            Assert.Throws<ArgumentNullException>(() => new NamedPipeClient("TokenServer").Send(""));
            Assert.Throws<ArgumentNullException>(() => NamedPipeClientFactory.CreateClient(""));
        }
    }
}
