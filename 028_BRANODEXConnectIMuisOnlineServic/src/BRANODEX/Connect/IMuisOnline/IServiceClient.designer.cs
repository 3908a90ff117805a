namespace BRANODEX.Connect.IMuisOnline
{
    using BRANODEX.Connect.IMuisOnline.Service;

    public interface IServiceClient
    {
        Session CreateSession(string environmentCode);
    }
}
