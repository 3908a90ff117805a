using System.Collections.Generic;

namespace WelraLor.Office.Outlook2013
{
    /// <summary>
    /// The SMTP addresses of a mail as MailItemExtensions.ResolveSmtpAddresses finds them.
    /// </summary>
    public class ResolveSmtpAddressResult
    {
        public string SenderSmtpAddress { get; set; }

        public string SentRepresentingSmtpAddress { get; set; }

        public string ReceivedBySmtpAddress { get; set; }

        public string ReceivedRepresentingSmtpAddress { get; set; }

        public List<string> RecipientSmtpAddresses { get; set; }

        public bool IsInSentMailFolder { get; set; }

        public string MailboxOwnerSmtpAddress { get; set; }

        public string StoreUserSmtpAddress { get; set; }

        public List<string> AccountSmtpAddresses { get; set; }

        /// <summary>
        /// The address of the account the mail belongs to.
        /// </summary>
        public string CurrentSmtpAddress { get; set; }
    }
}
