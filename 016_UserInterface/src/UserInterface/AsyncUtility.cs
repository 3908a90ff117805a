using System;
using System.Threading.Tasks;

namespace UserInterface
{
    /// <summary>
    /// Runs asynchronous work to its end from synchronous code, such as a save or a command.
    /// </summary>
    public static class AsyncUtility
    {
        /// <summary>
        /// The work runs on the thread pool, so its continuations never wait for the blocked UI
        /// thread; an exception of the work is thrown here as itself.
        /// </summary>
        public static T RunSync<T>(Func<Task<T>> func)
        {
            return Task.Run(func).GetAwaiter().GetResult();
        }
    }
}
