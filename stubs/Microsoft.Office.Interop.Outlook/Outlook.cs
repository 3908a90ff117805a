// Stand-in for Microsoft.Office.Interop.Outlook (Office interop, not served here; there is no Outlook
// and no COM on this machine). Mails are kept as .eml files in a local folder ("Outlook" under the
// temp folder, or OUTLOOK_STANDIN_STORE): Send and Save write them, GetItemFromID reads them back.
// SaveAs writes a mail (attachments included) to a file of its own, which CreateItemFromTemplate reads;
// the session's accounts are the SMTP addresses listed in accounts.txt of the store folder.
// Collections that Outlook numbers from 1 (Accounts, Attachments, Recipients) are indexed from 1 here too.
// OutlookProfile.cs adds the profile that an Application's Session holds in memory (stores, folders, address book,
// categories, windows).
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlItemType { olMailItem = 0, olContactItem = 2 }

    public enum OlImportance { olImportanceLow = 0, olImportanceNormal = 1, olImportanceHigh = 2 }

    public enum OlDefaultFolders { olFolderOutbox = 4, olFolderSentMail = 5, olFolderInbox = 6, olFolderContacts = 10 }

    public enum OlSaveAsType { olTXT = 0, olMSG = 3 }

    public enum OlAttachmentType { olByValue = 1, olByReference = 4, olEmbeddeditem = 5, olOLE = 6 }

    public enum OlBodyFormat { olFormatUnspecified = 0, olFormatPlain = 1, olFormatHTML = 2, olFormatRichText = 3 }

    public enum OlSensitivity { olNormal = 0, olPersonal = 1, olPrivate = 2, olConfidential = 3 }

    public enum OlMailRecipientType { olOriginator = 0, olTo = 1, olCC = 2, olBCC = 3 }

    // MAPI properties of an item, kept by schema name.
    public partial class PropertyAccessor
    {
        private readonly Dictionary<string, object> properties = new Dictionary<string, object>();
        public dynamic GetProperty(string SchemaName) { object value; return properties.TryGetValue(SchemaName, out value) ? value : null; }
        public void SetProperty(string SchemaName, object Value) { properties[SchemaName] = Value; }
    }

    public partial class MAPIFolder
    {
        internal MAPIFolder(OlDefaultFolders folder) { Name = folder.ToString(); }
        public string Name { get; }
    }

    // The accounts of the session: one SMTP address a line in accounts.txt of the store folder.
    public partial class Account
    {
        internal Account(string smtpAddress) { SmtpAddress = smtpAddress; }
        public string SmtpAddress { get; }
        public string DisplayName { get { return SmtpAddress; } }
        public Recipient CurrentUser { get { return user ?? new Recipient(SmtpAddress); } }
    }

    public class Accounts : List<Account>
    {
        public new Account this[int index] { get { return base[index - 1]; } }
    }

    public class ExchangeUser
    {
        public string PrimarySmtpAddress { get; internal set; }
        public string Name { get; internal set; }
    }

    // The entry of a recipient answers from the recipient's own kind: an Exchange user (address type EX) gives its
    // user with the SMTP address the address book holds; an SMTP entry (also a mail's sender) has no Exchange user.
    public class AddressEntry
    {
        internal Recipient owner;
        public string Type { get { object type = owner?.PropertyAccessor.GetProperty(PropTag.AddressType); return type as string ?? "SMTP"; } }
        public string Address { get; internal set; }
        public ExchangeUser GetExchangeUser()
        {
            object smtpAddress = owner?.PropertyAccessor.GetProperty(PropTag.SmtpAddress);
            return Type != "EX" ? null : new ExchangeUser { Name = owner.Name, PrimarySmtpAddress = smtpAddress as string };
        }
    }

    public partial class Recipient
    {
        public Recipient() { }
        internal Recipient(string name) { Name = name; Type = (int)OlMailRecipientType.olTo; if (name != null && name.Contains("@")) UseSmtpAddress(name); }
        public AddressEntry AddressEntry { get { return new AddressEntry { owner = this }; } }
        public string Name { get; internal set; }
        public int Type { get; set; }
        public PropertyAccessor PropertyAccessor { get; } = new PropertyAccessor();

        // An SMTP address resolves; other names need an address book, which is not here.
        public bool Resolve() { return ResolveFromAddressBook() || Name != null && Name.Contains("@"); }
    }

    public partial class Recipients : List<Recipient>
    {
        public new Recipient this[int index] { get { return base[index - 1]; } }
        public Recipient Add(string Name) { var recipient = new Recipient(Name) { session = session }; base.Add(recipient); return recipient; }
        public void Remove(int Index) { RemoveAt(Index - 1); }
    }

    public class Attachment
    {
        internal Attachment(string pathName, OlAttachmentType type, int position, string displayName)
        {
            PathName = pathName;
            FileName = System.IO.Path.GetFileName(pathName);
            Type = type;
            Position = position;
            DisplayName = displayName ?? FileName;
        }
        public string PathName { get; }
        public string FileName { get; }
        public OlAttachmentType Type { get; }
        public int Position { get; set; }
        public string DisplayName { get; set; }
        public PropertyAccessor PropertyAccessor { get; } = new PropertyAccessor();
        public void SaveAsFile(string Path) { System.IO.File.Copy(PathName, Path, true); }
    }

    public partial interface MailItem
    {
        string EntryID { get; }
        string To { get; set; }
        string CC { get; set; }
        string Subject { get; set; }
        string Body { get; set; }
        string HTMLBody { get; set; }
        byte[] RTFBody { get; set; }
        OlBodyFormat BodyFormat { get; set; }
        OlImportance Importance { get; set; }
        OlSensitivity Sensitivity { get; set; }
        bool OriginatorDeliveryReportRequested { get; set; }
        bool ReadReceiptRequested { get; set; }
        string SentOnBehalfOfName { get; set; }
        Recipients Recipients { get; }
        Recipients ReplyRecipients { get; }
        Application Application { get; }
        NameSpace Session { get; }
        AddressEntry Sender { get; }
        Attachments Attachments { get; }
        bool Sent { get; }
        Account SendUsingAccount { get; set; }
        void SaveAs(string Path, object Type = null);
        void Display(object Modal = null);
        void Send();
        void Save();
        void Delete();
    }

    public class Attachments : List<Attachment>
    {
        public new Attachment this[int index] { get { return base[index - 1]; } }

        public Attachment Add(object Source, object Type = null, object Position = null, object DisplayName = null)
        {
            string path = Convert.ToString(Source);
            if (!System.IO.File.Exists(path)) throw new FileNotFoundException("Attachment not found.", path);
            var attachment = new Attachment(path, Type == null ? OlAttachmentType.olByValue : (OlAttachmentType)Convert.ToInt32(Type),
                Position == null ? Count + 1 : Convert.ToInt32(Position), DisplayName as string);
            base.Add(attachment);
            return attachment;
        }

        public void Remove(int Index) { RemoveAt(Index - 1); }
    }

    public partial class NameSpace
    {
        public object GetItemFromID(string EntryIDItem, object EntryIDStore = null)
        {
            string file = Path.Combine(Application.StorePath, EntryIDItem + ".eml");
            if (!System.IO.File.Exists(file)) throw new COMException("The item does not exist.");
            return StoredMail.Read(EntryIDItem, file).In(this);
        }

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType) { return DefaultStore.GetDefaultFolder(FolderType); }

        public Accounts Accounts
        {
            get
            {
                var accounts = new Accounts();
                string file = Path.Combine(Application.StorePath, "accounts.txt");
                if (System.IO.File.Exists(file))
                    foreach (string line in System.IO.File.ReadAllLines(file))
                        if (line.Trim().Length > 0) accounts.Add(new Account(line.Trim()));
                accounts.AddRange(profileAccounts);
                return accounts;
            }
        }

        // The profile's user: the owner of the default store when that is an Exchange mailbox, else an SMTP entry.
        public Recipient CurrentUser
        {
            get
            {
                var owner = stores.Count > 0 ? stores[0].PropertyAccessor.GetProperty(PropTag.MailboxOwnerEntryId) as byte[] : null;
                return owner == null ? currentUser : GetRecipientFromID(stores[0].PropertyAccessor.BinaryToString(owner));
            }
        }

        private readonly Recipient currentUser = new Recipient();
    }

    [ProgId("Outlook.Application")]
    public partial class Application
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
            return new StoredMail(Guid.NewGuid().ToString("N")).In(Session);
        }

        public NameSpace GetNamespace(string Type)
        {
            return Session;
        }

        public NameSpace Session { get { return session ?? (session = new NameSpace { Application = this }); } }

        // A mail saved before (SaveAs) or a template in the same form; the new item has an EntryID of its own.
        public dynamic CreateItemFromTemplate(string TemplatePath, object InFolder = null)
        {
            if (!System.IO.File.Exists(TemplatePath)) throw new COMException("Cannot open file: " + TemplatePath);
            return StoredMail.Read(Guid.NewGuid().ToString("N"), TemplatePath).In(Session);
        }

        public void Quit() { }
    }

    internal partial class StoredMail : MailItem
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
        public string HTMLBody { get; set; }
        public byte[] RTFBody { get; set; }
        public OlBodyFormat BodyFormat { get; set; }
        public OlImportance Importance { get; set; }
        public OlSensitivity Sensitivity { get; set; }
        public bool OriginatorDeliveryReportRequested { get; set; }
        public bool ReadReceiptRequested { get; set; }
        public string SentOnBehalfOfName { get; set; }
        public Recipients Recipients { get; } = new Recipients();
        public Recipients ReplyRecipients { get; } = new Recipients();
        public Application Application { get { return session?.Application ?? new Application(); } }
        public NameSpace Session { get { return session ?? new NameSpace(); } }
        public AddressEntry Sender { get { return SendUsingAccount == null ? null : new AddressEntry { Address = SendUsingAccount.SmtpAddress }; } }
        public Attachments Attachments { get { return attachments; } }
        public bool Sent { get; private set; }
        public Account SendUsingAccount { get; set; }

        public void SaveAs(string Path, object Type = null)
        {
            System.IO.File.WriteAllText(Path, Format(true));
        }

        public void Display(object Modal = null) { Save(); }

        public void Send()
        {
            if (string.IsNullOrWhiteSpace(To) && Recipients.Count > 0) To = string.Join("; ", Recipients.ConvertAll(r => r.Name));
            if (string.IsNullOrWhiteSpace(To)) throw new COMException("Outlook does not recognize one or more names.");
            Sent = true;
            MoveToSentItems();
            Save();
        }

        // Removes the item from the store; an item never saved leaves nothing behind.
        public void Delete()
        {
            System.IO.File.Delete(Path.Combine(Application.StorePath, EntryID + ".eml"));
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
            text.AppendLine("X-Format: " + BodyFormat);
            if (SendUsingAccount != null) text.AppendLine("X-Account: " + SendUsingAccount.SmtpAddress);
            foreach (string attachment in attachments.ConvertAll(a => a.PathName))
                text.AppendLine(embedAttachments
                    ? "X-Attachment-Data: " + System.IO.Path.GetFileName(attachment) + ";" + Convert.ToBase64String(System.IO.File.ReadAllBytes(attachment))
                    : "X-Attachment: " + attachment);
            text.AppendLine();
            text.Append(BodyFormat == OlBodyFormat.olFormatHTML ? HTMLBody : Body);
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
                    case "X-Format": mail.BodyFormat = (OlBodyFormat)Enum.Parse(typeof(OlBodyFormat), value); break;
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
            if (mail.BodyFormat == OlBodyFormat.olFormatHTML) mail.HTMLBody = mail.Body;
            return mail;
        }
    }
}
