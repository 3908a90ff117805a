        /*
         * Base for requests the server accepts by their $type.
         */
        namespace BRANODEX.IdentityModel.Storage
{
    public class RequestMessage : Message, IRequestMessage
    {
    }
}
