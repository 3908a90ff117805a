/*
 * A message plus the verb it is sent with, GET or POST.
 */
namespace BRANODEX.IdentityModel
{
    public interface IRequestMessage : IMessage
    {
        Method Method { get; set; }
    }
}
