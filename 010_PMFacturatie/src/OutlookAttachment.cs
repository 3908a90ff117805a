/*
 * Wraps one Outlook interop attachment so callers can read and write its display name, position
 * and content id, find its type, and save it to disk. The content id goes through a property
 * accessor. Each call fetches the accessor from the attachment and releases it again, and a failed
 * or empty read falls back to a default value. Saving to a temporary file builds a path from the
 * temp folder and the attachment's file name, then goes through the same path check as saving to a
 * chosen file. Disposing or finalizing releases the wrapped COM attachment once.
 */
using Microsoft.Office.Interop.Outlook;
using System;
using System.Runtime.InteropServices;

namespace PM_Facturatie
{
    /// <summary>
    /// 
    /// </summary>
    /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.attachment_members.aspx"/>
    public class OutlookAttachment : IDisposable
    {
        #region Constants

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/hh639214"/>
        private const string ContentIdPropertySchemaName = "http://schemas.microsoft.com/mapi/proptag/0x3712001E";

        #endregion

        #region Fields

        /// <summary>
        /// Set once the COM attachment has been released, so that a second Dispose call, or the
        /// finalizer running after Dispose, does nothing.
        /// </summary>
        private bool _disposed;

        #endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookAttachment"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="attachment"></param>
        public OutlookAttachment(OutlookApplication application, Attachment attachment)
        {
            // Both references are required. A null argument throws here rather than failing later
            // on the first property access.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            Attachment = attachment ?? throw new ArgumentNullException(nameof(attachment));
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
        protected virtual Attachment Attachment
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        public string DisplayName
        {
            get => Attachment.DisplayName;
            set => Attachment.DisplayName = value;
        }

        /// <summary>
        /// 
        /// </summary>
        public string ContentId
        {
            // Reads through GetProperty with no default, so a missing content id or any failed
            // read gives null instead of an exception.
            get => GetProperty<string>(ContentIdPropertySchemaName);
            // Unlike the getter, a failure while writing is not caught and reaches the caller.
            set => SetProperty<string>(ContentIdPropertySchemaName, value);
        }

        /// <summary>
        /// 
        /// </summary>
        public int Position
        {
            // Passed straight to the interop attachment. OutlookAttachments.Add forces this to 1
            // for attachments it adds with a content id.
            get => Attachment.Position;
            set => Attachment.Position = value;
        }

        #endregion

        #region Methods

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public OutlookAttachmentType GetAttachmentType()
        {
            // Maps the interop enum onto the wrapper enum one to one. Any other value throws
            // NotSupportedException, with the value in the message.
            switch (Attachment.Type)
            {
                case OlAttachmentType.olByReference:
                    {
                        return OutlookAttachmentType.ByReference;
                    }
                case OlAttachmentType.olByValue:
                    {
                        return OutlookAttachmentType.ByValue;
                    }
                case OlAttachmentType.olEmbeddeditem:
                    {
                        return OutlookAttachmentType.EmbeddedItem;
                    }
                case OlAttachmentType.olOLE:
                    {
                        return OutlookAttachmentType.Ole;
                    }
                default:
                    {
                        throw new NotSupportedException($"AttachmentType Not Supported: {Attachment.Type}");
                    }
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="filePath"></param>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook._attachment.saveasfile.aspx"/>
        public void SaveToFile(string filePath)
        {
            // An empty or null path throws ArgumentNullException in both cases. A whitespace-only
            // path is not rejected here.
            if (string.IsNullOrEmpty(filePath))
            {
                throw new ArgumentNullException(nameof(filePath));
            }

            Attachment.SaveAsFile(filePath);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook._attachment.saveasfile.aspx"/>
        public string SaveToTemporaryFile()
        {
            // The attachment's file name is appended to the temp folder. For example, a temp
            // folder of C:\Temp\ and a file named invoice.pdf give C:\Temp\invoice.pdf. Nothing
            // here removes the file afterwards, so the returned path is the caller's only handle
            // on it.
            string temporaryFileName = System.IO.Path.GetTempPath() + Attachment.FileName;

            SaveToFile(temporaryFileName);

            return temporaryFileName;
        }

#pragma warning disable S112 // General exceptions should never be thrown
        /// <summary>
        /// 
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="schemaName"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.propertyaccessor.getproperty.aspx"/>
        protected T GetProperty<T>(string schemaName, T defaultValue = default(T))
        {
            // Null, empty or whitespace-only schema names are all rejected before any COM call is
            // made.
            if (string.IsNullOrWhiteSpace(schemaName))
            {
                throw new ArgumentNullException(nameof(schemaName));
            }

            // Declared outside the try so the finally block can release the accessor even when
            // reading the property throws.
            PropertyAccessor propertyAccessor = null;

            try
            {
                propertyAccessor = Attachment.PropertyAccessor;
                // A null property value is replaced by defaultValue.
                return propertyAccessor.GetProperty(schemaName) ?? defaultValue;
            }
            catch (Exception)
            {
                // Any exception thrown while fetching the accessor or reading or converting the
                // value is swallowed, and the caller gets defaultValue.
                return defaultValue;
            }
            finally
            {
                if (propertyAccessor != null)
                {
                    // Each call gets a fresh accessor and releases it here, whichever way the try
                    // block ended, so no accessor reference outlives the call.
                    if (Marshal.IsComObject(propertyAccessor)) _ = Marshal.ReleaseComObject(propertyAccessor);
                }
            }
        }
#pragma warning restore S112 // General exceptions should never be thrown

        /// <summary>
        /// 
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="schemaName"></param>
        /// <param name="value"></param>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.propertyaccessor.setproperty.aspx"/>
        protected void SetProperty<T>(string schemaName, T value)
        {
            if (string.IsNullOrWhiteSpace(schemaName))
            {
                throw new ArgumentNullException(nameof(schemaName));
            }

            PropertyAccessor propertyAccessor = null;

            try
            {
                propertyAccessor = Attachment.PropertyAccessor;
                // There is no catch block, so a failed write propagates. The finally block still
                // releases the accessor.
                propertyAccessor.SetProperty(schemaName, value);
            }
            finally
            {
                if (propertyAccessor != null)
                {
                    if (Marshal.IsComObject(propertyAccessor)) _ = Marshal.ReleaseComObject(propertyAccessor);
                }
            }
        }

        #region IDisposable Members

        /// <summary>
        /// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(disposing: true);
            // Finalization is skipped once Dispose has already released the COM object.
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

            // The COM attachment is released on both the Dispose and finalizer paths. The
            // Application reference is never released by this class.
            if (Attachment != null)
            {
                if (Marshal.IsComObject(Attachment)) _ = Marshal.ReleaseComObject(Attachment);
            }

            _disposed = true;
        }

        /// <summary>
        /// 
        /// </summary>
        ~OutlookAttachment()
        {
            // Calls the same release logic with disposing false. This class ignores that flag.
            Dispose(disposing: false);
        }

        #endregion

        #endregion
    }
}
