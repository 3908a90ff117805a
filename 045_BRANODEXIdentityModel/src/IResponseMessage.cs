namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// A reply: its fields sit in Properties, a browser callback's in the query.
    /// </summary>
    public interface IResponseMessage : IMessage
    {
    }

    /// <summary>
    /// A response that carries a typed body.
    /// </summary>
    public interface IResponseMessage<TValue> : IResponseMessage where TValue : class, new()
    {
        TValue Value { get; set; }
    }
}
