using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents an exception used for user friendly exception messages.
    /// </summary>
    public class UserFriendlyException : DigiRecordClientException
    {
        /// <inheritdoc />
        public UserFriendlyException(string message)
            : base(message)
        {
        }
    }
}
