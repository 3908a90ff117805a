/*
 * Produces a message handler through a single parameterless creation method.
 */
namespace BRANODEX.IdentityModel
{
    public interface IMessageHandlerFactory
    {
        IMessageHandler CreateMessageHandler();
    }
}
