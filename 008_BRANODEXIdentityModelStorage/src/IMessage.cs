namespace BRANODEX.IdentityModel.Storage
{
    /// <summary>
    /// A pipe message; Type names its class so the receiver can read it back as that class.
    /// </summary>
    public interface IMessage
    {
        string Type { get; }
    }
}
