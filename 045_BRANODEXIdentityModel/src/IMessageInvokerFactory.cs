/*
 * Builds a message invoker from a given issuer configuration.
 */
namespace BRANODEX.IdentityModel
{
    public interface IMessageInvokerFactory
    {
        IMessageInvoker Create(IIdentityModelConfiguration configuration);
    }
}
