using System;
using Microsoft.Office.Interop.Outlook;

namespace BRANODEX
{
    public enum MailPriority
    {
        Low,
        Normal,
        High
    }

    public enum MailFlags
    {
        None,
        Flagged,
        Completed
    }

    public delegate void EMailItemChangedDlgt(object sender, EMailItemChangedEventArgs args);

    /// <summary>
    /// Makes, shows, sends and finds e-mails through Outlook.
    /// </summary>
    public class Organizer : IDisposable
    {
        private Application outlook = new Application();

        /// <summary>A new mail item; shown to the user at once when display is true.</summary>
        public MailItem NewEmail(bool display)
        {
            MailItem mail = (MailItem)outlook.CreateItem(OlItemType.olMailItem);
            if (display)
                mail.Display(false);
            return mail;
        }

        /// <summary>Shows the mail item so the user can edit and send it.</summary>
        public void EditMail(MailItem mail)
        {
            mail.Display(false);
        }

        public void SendEMail(string to, string subject, string body, MailPriority priority)
        {
            MailItem mail = NewEmail(false);
            mail.To = to;
            mail.Subject = subject;
            mail.Body = body;
            mail.Importance = priority == MailPriority.High ? OlImportance.olImportanceHigh
                            : priority == MailPriority.Low ? OlImportance.olImportanceLow : OlImportance.olImportanceNormal;
            mail.Send();
        }

        public MailItem GetEMailItem(string entryID)
        {
            return (MailItem)outlook.GetNamespace("MAPI").GetItemFromID(entryID);
        }

        public void Dispose()
        {
            outlook = null;
        }
    }
}
