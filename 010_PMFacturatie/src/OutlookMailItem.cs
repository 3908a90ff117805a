/*
 * Wraps one Outlook interop mail item. Subject, importance, sensitivity, receipt flags and the
 * three body forms pass straight through to it. Attachments, recipients and reply recipients are
 * exposed through wrapper objects created on first use. Those wrappers are kept in fields so that
 * Dispose can release them before releasing the mail item itself. SetSender searches the session's
 * accounts for one whose SMTP address, or whose current user's mail address, matches the given
 * address, and selects that account on the mail item by index. When no account matches, it sends
 * on behalf of the address instead.
 */
using Microsoft.Office.Interop.Outlook;
using PM_Facturatie.MVVM;
using System;
using System.Runtime.InteropServices;
using System.Text;

namespace PM_Facturatie
{
    /// <summary>
    /// 
    /// </summary>
    /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem_members%28v=office.14%29.aspx"/>
    public class OutlookMailItem : IDisposable
    {
        #region Fields

        /// <summary>
        /// Stays null until Attachments is first read. Only a wrapper created this way is disposed
        /// with the mail item.
        /// </summary>
        private OutlookAttachments _attachments;

        /// <summary>
        /// Recipients and ReplyRecipients each get their own cached wrapper, because they wrap two
        /// separate interop collections.
        /// </summary>
        private OutlookRecipients _recipients;

        private OutlookRecipients _replyRecipients;

        #endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookMailItem"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="mailItem"></param>
        public OutlookMailItem(OutlookApplication application, MailItem mailItem)
        {
            // Both references are required. A null argument throws at construction.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            MailItem = mailItem ?? throw new ArgumentNullException(nameof(mailItem));
        }

        #endregion

        #region Properties

        /// <summary>
        /// 
        /// </summary>
        public OutlookApplication Application
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        protected virtual MailItem MailItem
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.subject.aspx"/>
        public string Subject
        {
            get => MailItem.Subject;
            set => MailItem.Subject = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.importance.aspx"/>
        public OlImportance Importance
        {
            get => MailItem.Importance;
            set => MailItem.Importance = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.sensitivity.aspx"/>
        public OlSensitivity Sensitivity
        {
            get => MailItem.Sensitivity;
            set => MailItem.Sensitivity = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.originatordeliveryreportrequested.aspx"/>
        public bool OriginatorDeliveryReportRequested
        {
            get => MailItem.OriginatorDeliveryReportRequested;
            set => MailItem.OriginatorDeliveryReportRequested = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/necs74z0.aspx"/>
        public bool ReadReceiptRequested
        {
            get => MailItem.ReadReceiptRequested;
            set => MailItem.ReadReceiptRequested = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.attachments.aspx"/>
        public OutlookAttachments Attachments => _attachments ?? (_attachments = new OutlookAttachments(Application, MailItem.Attachments));

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.recipients.aspx"/>
        public OutlookRecipients Recipients => _recipients ?? (_recipients = new OutlookRecipients(Application, MailItem.Recipients));

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.replyrecipients.aspx"/>
        public OutlookRecipients ReplyRecipients => _replyRecipients ?? (_replyRecipients = new OutlookRecipients(Application, MailItem.ReplyRecipients));

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.mailitem.bodyformat.aspx"/>
        public OlBodyFormat BodyFormat
        {
            get => MailItem.BodyFormat;
            set => MailItem.BodyFormat = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-nz/library/microsoft.office.interop.outlook.mailitem.htmlbody.aspx"/>
        public string HtmlBody
        {
            get => MailItem.HTMLBody;
            set => MailItem.HTMLBody = value;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-nz/library/microsoft.office.interop.outlook.mailitem.rtfbody.aspx"/>
        public string RichTextBody
        {
            // The RTF body is held as raw bytes. The getter and setter convert between those bytes
            // and a string with ASCII, one byte per character.
            get => System.Text.Encoding.ASCII.GetString(MailItem.RTFBody);
            set => MailItem.RTFBody = System.Text.Encoding.ASCII.GetBytes(value);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-nz/library/microsoft.office.interop.outlook.mailitem.body.aspx"/>
        public string Body
        {
            get => MailItem.Body;
            set => MailItem.Body = value;
        }

        #endregion

        #region Methods

        /// <summary>
        /// 
        /// </summary>
        /// <param name="emailAddress"></param>
        /// <remarks>
        /// Without this method, when the sender e-mail address is not the same as the e-mail address used with the Outlook profile,
        /// the Outlook user see a popup that can be used to confirm send as (see also http://www.assist-software.net/snippets/outlook-set-send-email-address).
        /// </remarks>
        public void SetSender(string emailAddress)
        {
            // Null or empty throws. Any other string is compared against the accounts, and it is
            // used as the on-behalf-of name when nothing matches.
            if (string.IsNullOrEmpty(emailAddress))
            {
                throw new ArgumentNullException(nameof(emailAddress));
            }

            // The wrapper's account collection is disposed when the search ends, including on the
            // early returns below.
            using (var accounts = Application.Session.Accounts)
            {
                // Outlook collections are 1-based, so the index runs from 1 to Count inclusive.
                // The matching index is reused against the native Accounts collection in
                // SetSenderAccountByIndex.
                for (int index = 1; index <= accounts.Count; index++)
                {
                    using (var account = accounts[index])
                    {
                        // The first test compares the account's SMTP address, ignoring case.
                        if (emailAddress.Equals(account.SmtpAddress, StringComparison.InvariantCultureIgnoreCase))
                        {
                            // For example, if the second account's address matches, index 2 is
                            // passed on, and the method returns before SentOnBehalfOfName is
                            // touched.
                            SetSenderAccountByIndex(index);

                            return;
                        }

                        // If the account has no current user, or no mail address comes back,
                        // mailAddress is null and the comparison below is simply false.
                        var mailAddress = account.CurrentUser?.GetMailAddress();

                        if (emailAddress.Equals(mailAddress?.Address, StringComparison.InvariantCultureIgnoreCase))
                        {
                            SetSenderAccountByIndex(index);

                            return;
                        }
                    }
                }
            }

            // Reached only when no account matched by either test.
            MailItem.SentOnBehalfOfName = emailAddress;
        }

        /// <summary>
        /// Selects the account by index straight from the native Outlook objects reached through
        /// the mail item. This relies on the native Accounts collection having the same order as
        /// the wrapper collection walked in SetSender.
        /// </summary>
        private void  SetSenderAccountByIndex(int index)
        {
            Application nativeOutlookApplication = null;
            NameSpace nativeOutlookSession = null;
            Accounts nativeOutlookAccounts = null;
            Account nativeOutlookAccount = null;

            try
            {
                // Each object in the Application → Session → Accounts → Account chain is kept in
                // its own variable, so every COM reference can be released in the finally block.
                nativeOutlookApplication = MailItem.Application;
                nativeOutlookSession = nativeOutlookApplication.Session;
                nativeOutlookAccounts = nativeOutlookSession.Accounts;
                nativeOutlookAccount = nativeOutlookAccounts[index];
                // The account is assigned to the mail item before the local reference to it is
                // released.
                MailItem.SendUsingAccount = nativeOutlookAccount;
            }
            finally
            {
                // References are released in the reverse order of acquisition. Each null check
                // covers the case where an earlier step in the chain threw.
                if (nativeOutlookAccount != null)
                {
                    if (Marshal.IsComObject(nativeOutlookAccount)) _ = Marshal.ReleaseComObject(nativeOutlookAccount);
                }

                if (nativeOutlookAccounts != null)
                {
                    if (Marshal.IsComObject(nativeOutlookAccounts)) _ = Marshal.ReleaseComObject(nativeOutlookAccounts);
                }

                if (nativeOutlookSession != null)
                {
                    if (Marshal.IsComObject(nativeOutlookSession)) _ = Marshal.ReleaseComObject(nativeOutlookSession);
                }

                if (nativeOutlookApplication != null)
                {
                    if (Marshal.IsComObject(nativeOutlookApplication)) _ = Marshal.ReleaseComObject(nativeOutlookApplication);
                }
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook._mailitem.save.aspx"/>
        public void Save()
        {
            MailItem.Save();
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook._mailitem.send.aspx"/>
        public virtual void Send()
        {
            MailItem.Send();
        }

        #region IDisposable Members

        /// <summary>
        /// Guards against releasing the COM objects twice.
        /// </summary>
        private bool _disposed;

#pragma warning disable RCS1210 // Return completed task instead of returning null.
        /// <summary>
        /// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(disposing: true);
            GC.SuppressFinalize(this);
        }
#pragma warning restore RCS1210 // Return completed task instead of returning null.

        /// <summary>
        /// 
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            // The child wrappers are only disposed on an explicit Dispose. On the finalizer path
            // they are left to their own finalizers.
            if (disposing)
            {
                _attachments?.Dispose();
                _recipients?.Dispose();
                _replyRecipients?.Dispose();
            }

            // The mail item itself is released on both paths, after its child wrappers.
            if (MailItem != null)
            {
                if (Marshal.IsComObject(MailItem)) _ = Marshal.ReleaseComObject(MailItem);
            }

            _disposed = true;
        }

        /// <summary>
        /// 
        /// </summary>
        ~OutlookMailItem()
        {
            // Runs the release logic with disposing false, so the cached wrappers are not touched
            // from here.
            Dispose(disposing: false);
        }

        #endregion

        #endregion
    }
}
