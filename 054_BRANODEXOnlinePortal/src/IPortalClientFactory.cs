namespace BRANODEX.Online.Portal
{
    public interface IPortalClientFactory
    {
        IPortalClient CreateClient();
    }
}
