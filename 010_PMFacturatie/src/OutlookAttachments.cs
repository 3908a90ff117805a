using Microsoft.Office.Interop.Outlook;
using System;
using System.Runtime.InteropServices;

namespace PM_Facturatie
{
    /// <summary>
    /// 
    /// </summary>
    /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.attachments_members.aspx"/>
    public class OutlookAttachments : IDisposable
    {
        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookAttachments"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="attachments"></param>
        public OutlookAttachments(OutlookApplication application, Attachments attachments)
        {
            // Wraps the Attachments collection of one item and owns that collection's COM
            // reference. The attachments it hands out are separate wrappers that the caller
            // disposes.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            Attachments = attachments ?? throw new ArgumentNullException(nameof(attachments));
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
        protected virtual Attachments Attachments
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="index"></param>
        /// <returns></returns>
        public OutlookAttachment this[int index]
        {
            get
            {
                // Outlook collections are 1-based, so valid indexes run from 1 to Count. Every
                // call creates a new wrapper holding its own COM reference.
                var attachment = Attachments[index];

                return new OutlookAttachment(Application, attachment);
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public int Count => Attachments.Count;

        #endregion

        #region Methods

        /// <summary>
        /// 
        /// </summary>
        /// <param name="filePath"></param>
        /// <param name="attachmentType"></param>
        /// <param name="position"></param>
        /// <param name="displayName"></param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.attachments.add.aspx"/>
        public OutlookAttachment Add(string filePath, OutlookAttachmentType attachmentType, int position, string displayName)
        {
            if (string.IsNullOrWhiteSpace(filePath))
            {
                throw new ArgumentNullException(nameof(filePath));
            }

            // Converted before Attachments.Add, so an unmapped type throws before anything is
            // added to the item.
            var olAttachmentType = GetAttachmentType(attachmentType);

            var attachment = Attachments.Add(filePath, olAttachmentType, position, displayName);

            return new OutlookAttachment(Application, attachment);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="filePath"></param>
        /// <param name="attachmentType"></param>
        /// <param name="position"></param>
        /// <param name="displayName"></param>
        /// <param name="contentId"></param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook._attachment.saveasfile.aspx"/>
        public OutlookAttachment Add(string filePath, OutlookAttachmentType attachmentType, int position, string displayName, string contentId)
        {
            if (string.IsNullOrWhiteSpace(filePath))
            {
                throw new ArgumentNullException(nameof(filePath));
            }

            var attachment = Add(filePath, attachmentType, position, displayName);

            // A null, empty or whitespace-only content id counts as none.
            if (string.IsNullOrWhiteSpace(contentId) == false)
            {
                // Set after Add because it is written through the new attachment's property
                // accessor.
                attachment.ContentId = contentId;
            }

            // Dit speciale position-nummer is nodig om een attachment als **inline** toe te voegen... Deze toevoeging is **VERPLICHT** om een
            // attachment te kunnen refereren vanuit een e-mail body!
            attachment.Position = 1;

            return attachment;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="attachment"></param>
        /// <returns></returns>
        public OutlookAttachment Add(OutlookAttachment attachment)
        {
            if (attachment is null)
            {
                throw new ArgumentNullException(nameof(attachment));
            }

            // Attachments are added from a file path, so the source is first written to the
            // temporary folder and then added from there.
            var filePath = attachment.SaveToTemporaryFile();

            var attachmentType = attachment.GetAttachmentType();

            // Type, position, display name and content id are carried over. The overload above
            // then sets Position = 1.
            return Add(filePath, attachmentType, attachment.Position, attachment.DisplayName, attachment.ContentId);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="attachments"></param>
        public void Add(OutlookAttachments attachments)
        {
            if (attachments is null)
            {
                throw new ArgumentNullException(nameof(attachments));
            }

            // Runs from 1 to Count inclusive, and an empty source adds nothing.
            for (int index = 1; index <= attachments.Count; index++)
            {
                Add(attachments[index]);
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="attachmentType"></param>
        /// <returns></returns>
        private static OlAttachmentType GetAttachmentType(OutlookAttachmentType attachmentType)
        {
            // Reverse of OutlookAttachment.GetAttachmentType. Both switches must cover the same
            // members.
            switch (attachmentType)
            {
                case OutlookAttachmentType.ByReference:
                    {
                        return OlAttachmentType.olByReference;
                    }
                case OutlookAttachmentType.ByValue:
                    {
                        return OlAttachmentType.olByValue;
                    }
                case OutlookAttachmentType.EmbeddedItem:
                    {
                        return OlAttachmentType.olEmbeddeditem;
                    }
                case OutlookAttachmentType.Ole:
                    {
                        return OlAttachmentType.olOLE;
                    }
                default:
                    {
                        throw new NotSupportedException($"AttachmentType Not Supported: {attachmentType}");
                    }
            }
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

            // Only the collection is released here. Attachment wrappers handed out earlier keep
            // their own references.
            if (Attachments != null)
            {
                if (Marshal.IsComObject(Attachments)) _ = Marshal.ReleaseComObject(Attachments);
            }

            _disposed = true;
        }

        /// <summary>
        /// 
        /// </summary>
        ~OutlookAttachments()
        {
            Dispose(disposing: false);
        }

        #endregion

        #endregion
    }
}
