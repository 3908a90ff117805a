/*
 * Exception carrying only a message, handed to CrmClientException's constructor.
 */
namespace BRANODEX.Online.Crm
{
    public class UserFriendlyException : CrmClientException
    {
        public UserFriendlyException(string message) : base(message)
        {
        }
    }
}
