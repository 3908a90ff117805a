using BRANODEX.CompositeControls.MVVM;
using BRANODEX.ModelRegistratie;
using Microsoft.Office.Interop.Outlook;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// State of the registration view (RegistratieView): the document being registered and the
    /// contact picker, plus the Outlook helpers the mail module uses to register an e-mail.
    /// </summary>
    public class RegistratieViewModel : ViewModel
    {
        private int documentId;
        private string bestand;
        private Document currentDocument;
        private bool isRelatieReadonly;
        private bool toggleIsDown;

        /// <summary>
        /// Setting the id loads that document (tblDocs) as CurrentDocument; an unknown id gives null.
        /// </summary>
        public int DocumentId
        {
            get { return documentId; }
            set
            {
                documentId = value;
                RaisePropertyChanged("DocumentId");
                CurrentDocument = dbContext.Documenten.Find(value);
            }
        }

        /// <summary>
        /// The file that is being registered.
        /// </summary>
        public string Bestand
        {
            get { return bestand; }
            set { bestand = value; RaisePropertyChanged("Bestand"); }
        }

        public Document CurrentDocument
        {
            get { return currentDocument; }
            private set { currentDocument = value; RaisePropertyChanged("CurrentDocument"); }
        }

        public bool IsRelatieReadonly
        {
            get { return isRelatieReadonly; }
            set { isRelatieReadonly = value; RaisePropertyChanged("IsRelatieReadonly"); }
        }

        /// <summary>
        /// True while the contact picker list is open.
        /// </summary>
        public bool ToggleIsDown
        {
            get { return toggleIsDown; }
            set { toggleIsDown = value; RaisePropertyChanged("ToggleIsDown"); }
        }

        protected override void Cancel()
        {
        }

        #region Outlook

        /// <summary>
        /// The SMTP address of the Outlook user that holds the mail.
        /// </summary>
        public string CurrentUserSmtpAddress(MailItem email)
        {
            return GetSmtpAddress(email.Session.CurrentUser.AddressEntry);
        }

        public string SenderSmtpAddress(MailItem email)
        {
            return GetSmtpAddress(email.Sender);
        }

        /// <summary>
        /// The SMTP addresses of all recipients, in the order of the mail.
        /// </summary>
        public List<string> RecipientSmtpAddresses(MailItem email)
        {
            return email.Recipients.Cast<Recipient>().Select(recipient => GetSmtpAddress(recipient.AddressEntry)).ToList();
        }

        /// <summary>
        /// Saves the mail as a .msg file in the temp folder, named after its subject without the
        /// characters a file name can't hold, e.g. "Offerte: mei" gives "Offerte mei.msg".
        /// </summary>
        public string SaveMailToTempFile(MailItem email)
        {
            string naam = string.Concat((email.Subject ?? "").Split(Path.GetInvalidFileNameChars())).Trim();
            if (naam.Length == 0)
            {
                naam = "E-mail";
            }
            string file = Path.Combine(Path.GetTempPath(), naam + ".msg");
            email.SaveAs(file, OlSaveAsType.olMSG);
            return file;
        }

        /// <summary>
        /// Exchange entries ("EX") carry an X.500 address, so their SMTP address comes from the
        /// Exchange user; other entries hold the SMTP address itself. No entry gives "".
        /// </summary>
        private static string GetSmtpAddress(AddressEntry entry)
        {
            if (entry == null)
            {
                return "";
            }
            if (entry.Type == "EX")
            {
                ExchangeUser user = entry.GetExchangeUser();
                if (user != null)
                {
                    return user.PrimarySmtpAddress;
                }
            }
            return entry.Address;
        }

        #endregion Outlook
    }
}
