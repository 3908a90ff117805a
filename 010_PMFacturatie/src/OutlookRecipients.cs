using Microsoft.Office.Interop.Outlook;
using System;
using System.Net.Mail;
using System.Runtime.InteropServices;

namespace PM_Facturatie
{
    /// <summary>
    /// 
    /// </summary>
    /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipients_members%28v=office.14%29.aspx"/>
    public class OutlookRecipients : IDisposable
    {
        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookRecipients"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="recipients"></param>
        public OutlookRecipients(OutlookApplication application, Recipients recipients)
        {
            // Wraps a Recipients collection and owns that collection's COM reference. Recipient
            // wrappers it hands out hold their own references.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            Recipients = recipients ?? throw new ArgumentNullException(nameof(recipients));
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
        protected virtual Recipients Recipients
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="index"></param>
        /// <returns></returns>
        public OutlookRecipient this[int index]
        {
            get
            {
                // 1-based, so valid indexes run from 1 to Count. Every call creates a new wrapper
                // holding its own COM reference.
                var recipient = Recipients[index];

                return new OutlookRecipient(Application, recipient);
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public int Count => Recipients.Count;

        #endregion

        #region Methods

        /// <summary>
        /// 
        /// </summary>
        /// <param name="name">A String that identifies the recipient. Any string that resolves to a single recipient is acceptable</param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipients.add.aspx"/>
        public OutlookRecipient Add(string name)
        {
            if (string.IsNullOrWhiteSpace(name))
            {
                throw new ArgumentNullException(nameof(name));
            }

            var recipient = Recipients.Add(name);

            // Without an explicit type, the new recipient is added as To.
            return new OutlookRecipient(Application, recipient, OutlookRecipientType.To);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="name"></param>
        /// <param name="recipientType"></param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipients.add.aspx"/>
        public OutlookRecipient Add(string name, OutlookRecipientType recipientType)
        {
            if (string.IsNullOrWhiteSpace(name))
            {
                throw new ArgumentNullException(nameof(name));
            }

            var recipient = Recipients.Add(name);

            return new OutlookRecipient(Application, recipient, recipientType);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="mailAddress"></param>
        /// <param name="recipientType"></param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipients.add.aspx"/>
        public OutlookRecipient Add(MailAddress mailAddress, OutlookRecipientType recipientType)
        {
            if (mailAddress == null)
            {
                throw new ArgumentNullException(nameof(mailAddress));
            }

            // ToString yields the display name in quotes followed by the address in angle
            // brackets. It gives the bare address when there is no display name.
            return Add(mailAddress.ToString(), recipientType);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="recipient"></param>
        /// <exception cref="Microsoft.Office.Interop.Outlook.COMException">The address that you passed is not in RFC 822 format.</exception>
        public OutlookRecipient Add(OutlookRecipient recipient)
        {
            if (recipient == null)
            {
                throw new ArgumentNullException(nameof(recipient));
            }

            // Resolves the source recipient and can return null. Add(MailAddress) then throws
            // ArgumentNullException.
            var mailAddress = recipient.GetMailAddress();

            // The type is carried over, so CC and BCC recipients keep their role in the copy.
            var recipientType = recipient.GetRecipientType();

            return Add(mailAddress, recipientType);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="recipients"></param>
        public void Add(OutlookRecipients recipients)
        {
            if (recipients == null)
            {
                throw new ArgumentNullException(nameof(recipients));
            }

            // An empty source adds nothing.
            if (recipients.Count == 0)
            {
                return;
            }

            for (int index = 1; index <= recipients.Count; index++)
            {
                _ = Add(recipients[index]);
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="index"></param>
        /// <see href="https://msdn.microsoft.com/en-nz/library/microsoft.office.interop.outlook.recipients.remove.aspx"/>
        public void Remove(int index)
        {
            // The index is 1-based, as in the indexer.
            Recipients.Remove(index);
        }

        #region IDisposable Members

        private bool _disposed;

        /// <summary>
        /// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(disposing: true);
            GC.SuppressFinalize(this);
        }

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

            if (Recipients != null)
            {
                if (Marshal.IsComObject(Recipients)) _ = Marshal.ReleaseComObject(Recipients);
            }

            _disposed = true;
        }

        /// <summary>
        /// 
        /// </summary>
        ~OutlookRecipients()
        {
            Dispose(disposing: false);
        }

        #endregion

        #endregion
    }
}
