/*
 * Base link of a handler chain. Each handler does its own work in an override and then calls the
 * base method to pass the context to the next handler, if one is set; an override that skips the
 * base call ends the chain there. SetNextHandler returns its argument, so
 * a.SetNextHandler(b).SetNextHandler(c) links a, b and c in that order.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Threading;
    using System.Threading.Tasks;

    public abstract class MessageHandler : IMessageHandler
    {
        public virtual void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }
            
            NextHandler?.Handle(context);
        }

        public virtual async Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }
            
            if (NextHandler != null)
            {
                await NextHandler.HandleAsync(context, cancellationToken);
            }
        }

        private IMessageHandler NextHandler { get; set; }

        public IMessageHandler SetNextHandler(IMessageHandler handler)
        {
            NextHandler = handler;
            return handler;
        }
    }
}
