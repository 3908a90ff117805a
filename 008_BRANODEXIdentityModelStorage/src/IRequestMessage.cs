namespace BRANODEX.IdentityModel.Storage
{
    /// <summary>
    /// A message the token server accepts and hands to its handlers.
    /// </summary>
    public interface IRequestMessage : IMessage
    {
    }
}
