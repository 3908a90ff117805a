/*
 * Base for chain handlers: Handle and HandleAsync reject a null context, then forward it to
 * NextHandler when set, so an override calling base continues the chain.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public abstract class MessageHandler: IMessageHandler
    {
        protected IMessageHandler NextHandler { get; set; }

        public virtual void Handle(IContext context)
        {
            if (context == null)
                throw new ArgumentNullException(nameof(context));

            NextHandler?.Handle(context);
        }

        public virtual async Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
                throw new ArgumentNullException(nameof(context));

            if (NextHandler != null)
                await NextHandler.HandleAsync(context, cancellationToken);
        }
        public IMessageHandler SetNextHandler(IMessageHandler handler)
        {
            NextHandler = handler ?? throw new ArgumentNullException(nameof(handler));
            // Returns the handler just attached, not this one, so
            // a.SetNextHandler(b).SetNextHandler(c) builds a, b, c in order.
            return NextHandler;
        }
    }
}
