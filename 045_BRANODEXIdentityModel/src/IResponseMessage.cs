namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// A response that carries a typed body.
    /// </summary>
    public interface IResponseMessage<TValue> : IResponseMessage where TValue : class, new()
    {
        TValue Value { get; set; }
    }
}
