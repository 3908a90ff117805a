// Stand-in for Microsoft.Office.Interop.Outlook (Office interop, not served here; there is no Outlook
// and no COM on this machine). Mails are kept as .eml files in a local folder ("Outlook" under the
// temp folder, or OUTLOOK_STANDIN_STORE): Send and Save write them, GetItemFromID reads them back.
// SaveAs writes a mail (attachments included) to a file of its own, which CreateItemFromTemplate reads;
// the session's accounts are the SMTP addresses listed in accounts.txt of the store folder.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlItemType { olMailItem = 0 }

    public enum OlImportance { olImportanceLow = 0, olImportanceNormal = 1, olImportanceHigh = 2 }

    public enum OlDefaultFolders { olFolderOutbox = 4, olFolderSentMail = 5, olFolderInbox = 6 }

    public enum OlSaveAsType { olTXT = 0, olMSG = 3 }

    public class MAPIFolder
    {
        internal MAPIFolder(OlDefaultFolders folder) { Name = folder.ToString(); }
        public string Name { get; }
    }

    // The accounts of the session: one SMTP address a line in accounts.txt of the store folder.
    public class Account
    {
        internal Account(string smtpAddress) { SmtpAddress = smtpAddress; }
        public string SmtpAddress { get; }
    }

    public class Accounts : List<Account> { }

    public class ExchangeUser
    {
        public string PrimarySmtpAddress { get; internal set; }
    }

    // Without Exchange the current user is an SMTP entry, which has no Exchange user.
    public class AddressEntry
    {
        internal AddressEntry(string address) { Address = address; }
        public string Address { get; }
        public string Type { get { return "SMTP"; } }
        public ExchangeUser GetExchangeUser() { return null; }
    }

    public class Recipient
    {
        internal Recipient(string address) { AddressEntry = new AddressEntry(address); }
        public AddressEntry AddressEntry { get; }
    }

    public class Recipients : List<Recipient> { }

    public interface MailItem
    {
        string EntryID { get; }
        string To { get; set; }
        string CC { get; set; }
        string Subject { get; set; }
        string Body { get; set; }
        OlImportance Importance { get; set; }
        Attachments Attachments { get; }
        bool Sent { get; }
        Account SendUsingAccount { get; set; }
        NameSpace Session { get; }
        AddressEntry Sender { get; }
        Recipients Recipients { get; }
        void SaveAs(string Path, object Type = null);
        void Display(object Modal = null);
        void Send();
        void Save();
    }

    public class Attachments : List<string>
    {
        public string Add(object Source, object Type = null, object Position = null, object DisplayName = null)
        {
            string path = Convert.ToString(Source);
            if (!System.IO.File.Exists(path)) throw new FileNotFoundException("Attachment not found.", path);
            base.Add(path);
            return path;
        }
    }

    public class NameSpace
    {
        public object GetItemFromID(string EntryIDItem, object EntryIDStore = null)
        {
            string file = Path.Combine(Application.StorePath, EntryIDItem + ".eml");
            if (!System.IO.File.Exists(file)) throw new COMException("The item does not exist.");
            return StoredMail.Read(EntryIDItem, file);
        }

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType) { return new MAPIFolder(FolderType); }

        public Accounts Accounts
        {
            get
            {
                var accounts = new Accounts();
                string file = Path.Combine(Application.StorePath, "accounts.txt");
                if (System.IO.File.Exists(file))
                    foreach (string line in System.IO.File.ReadAllLines(file))
                        if (line.Trim().Length > 0) accounts.Add(new Account(line.Trim()));
                return accounts;
            }
        }

        // The current user is the session's first account.
        public Recipient CurrentUser { get { return new Recipient(Accounts.Count > 0 ? Accounts[0].SmtpAddress : ""); } }
    }

    [ProgId("Outlook.Application")]
    public class Application
    {
        internal static string StorePath
        {
            get
            {
                string path = Environment.GetEnvironmentVariable("OUTLOOK_STANDIN_STORE");
                if (string.IsNullOrEmpty(path)) path = Path.Combine(Path.GetTempPath(), "Outlook");
                Directory.CreateDirectory(path);
                return path;
            }
        }

        public object CreateItem(OlItemType ItemType)
        {
            return new StoredMail(Guid.NewGuid().ToString("N"));
        }

        public NameSpace GetNamespace(string Type)
        {
            return new NameSpace();
        }

        public NameSpace Session { get { return new NameSpace(); } }

        // A mail saved before (SaveAs) or a template in the same form; the new item has an EntryID of its own.
        public object CreateItemFromTemplate(string TemplatePath, object InFolder = null)
        {
            if (!System.IO.File.Exists(TemplatePath)) throw new COMException("Cannot open file: " + TemplatePath);
            var mail = StoredMail.Read(Guid.NewGuid().ToString("N"), TemplatePath);
            return mail;
        }

        public void Quit() { }
    }

    internal class StoredMail : MailItem
    {
        private readonly Attachments attachments = new Attachments();

        internal StoredMail(string entryId)
        {
            EntryID = entryId;
            Importance = OlImportance.olImportanceNormal;
        }

        public string EntryID { get; private set; }
        public string To { get; set; }
        public string CC { get; set; }
        public string Subject { get; set; }
        public string Body { get; set; }
        public OlImportance Importance { get; set; }
        public Attachments Attachments { get { return attachments; } }
        public bool Sent { get; private set; }
        public Account SendUsingAccount { get; set; }
        public NameSpace Session { get { return new NameSpace(); } }
        public AddressEntry Sender { get { return SendUsingAccount == null ? null : new AddressEntry(SendUsingAccount.SmtpAddress); } }

        // The addresses in To and CC, separated by ";".
        public Recipients Recipients
        {
            get
            {
                var recipients = new Recipients();
                foreach (string address in ((To ?? "") + ";" + (CC ?? "")).Split(';'))
                    if (address.Trim().Length > 0) recipients.Add(new Recipient(address.Trim()));
                return recipients;
            }
        }

        public void SaveAs(string Path, object Type = null)
        {
            System.IO.File.WriteAllText(Path, Format(true));
        }

        public void Display(object Modal = null) { Save(); }

        public void Send()
        {
            if (string.IsNullOrWhiteSpace(To)) throw new COMException("Outlook does not recognize one or more names.");
            Sent = true;
            Save();
        }

        public void Save()
        {
            System.IO.File.WriteAllText(Path.Combine(Application.StorePath, EntryID + ".eml"), Format(false));
        }

        // A file saved with SaveAs carries its attachments (name and base64 content), as a .msg does.
        private string Format(bool embedAttachments)
        {
            var text = new StringBuilder();
            text.AppendLine("To: " + To);
            text.AppendLine("Cc: " + CC);
            text.AppendLine("Subject: " + Subject);
            text.AppendLine("Importance: " + Importance);
            text.AppendLine("X-Sent: " + Sent);
            if (SendUsingAccount != null) text.AppendLine("X-Account: " + SendUsingAccount.SmtpAddress);
            foreach (string attachment in attachments)
                text.AppendLine(embedAttachments
                    ? "X-Attachment-Data: " + System.IO.Path.GetFileName(attachment) + ";" + Convert.ToBase64String(System.IO.File.ReadAllBytes(attachment))
                    : "X-Attachment: " + attachment);
            text.AppendLine();
            text.Append(Body);
            return text.ToString();
        }

        internal static StoredMail Read(string entryId, string file)
        {
            var mail = new StoredMail(entryId);
            string[] lines = System.IO.File.ReadAllLines(file);
            int i = 0;
            for (; i < lines.Length && lines[i].Length > 0; i++)
            {
                int colon = lines[i].IndexOf(": ");
                string key = colon < 0 ? lines[i].TrimEnd(':') : lines[i].Substring(0, colon);
                string value = colon < 0 ? "" : lines[i].Substring(colon + 2);
                switch (key)
                {
                    case "To": mail.To = value; break;
                    case "Cc": mail.CC = value; break;
                    case "Subject": mail.Subject = value; break;
                    case "Importance": mail.Importance = (OlImportance)Enum.Parse(typeof(OlImportance), value); break;
                    case "X-Sent": mail.Sent = value == "True"; break;
                    case "X-Attachment": mail.attachments.Add(value); break;
                    case "X-Account": mail.SendUsingAccount = new Account(value); break;
                    case "X-Attachment-Data":
                        string folder = Path.Combine(Application.StorePath, "attachments", Guid.NewGuid().ToString("N"));
                        Directory.CreateDirectory(folder);
                        int separator = value.IndexOf(';');
                        string attachmentPath = Path.Combine(folder, value.Substring(0, separator));
                        System.IO.File.WriteAllBytes(attachmentPath, Convert.FromBase64String(value.Substring(separator + 1)));
                        mail.attachments.Add(attachmentPath);
                        break;
                }
            }
            mail.Body = string.Join(Environment.NewLine, lines, Math.Min(i + 1, lines.Length), Math.Max(0, lines.Length - i - 1));
            return mail;
        }
    }
}
