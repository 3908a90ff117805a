/*
 * A request with a typed payload; the payload type must be a class with a public parameterless
 * constructor.
 */
namespace BRANODEX.IdentityModel
{
    public interface IRequestMessage<TValue> : IRequestMessage where TValue : class, new()
    {
        TValue Value { get; set; }
    }
}
