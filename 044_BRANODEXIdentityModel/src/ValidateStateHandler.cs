/*
 * Runs ValidateState on the context before handing it to the base implementation, in both Handle
 * and HandleAsync.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public partial class ValidateStateHandler : MessageHandler
    {
        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            ValidateState(context);
            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // HandleAsync is not async, so whatever ValidateState throws comes straight out of the
            // call rather than through the returned task.
            ValidateState(context);
            return base.HandleAsync(context, cancellationToken);
        }
    }
}
