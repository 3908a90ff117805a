/*
 * Runs ThrowOnError on the context before handing it to the base implementation, in both the
 * blocking and the task-returning path.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public partial class InvalidClientHandler : MessageHandler
    {
        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            ThrowOnError(context);
            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // HandleAsync is not async, so anything ThrowOnError throws leaves the call directly
            // instead of being stored in the returned task.
            ThrowOnError(context);
            return base.HandleAsync(context, cancellationToken);
        }
    }
}
