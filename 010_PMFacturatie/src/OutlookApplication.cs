/*
 * Wraps the Outlook application COM object, lazily exposing its session and building mail items
 * from Outlook template files. CreateMailItemFromTemplate opens the template as an item, copies
 * recipients, reply recipients, subject, flags, body and attachments onto a blank mail item, and
 * returns that new item for the caller to dispose. The template wrapper is disposed on every path,
 * and the new item is disposed only when copying throws.
 */
using System;
using OutlookLib = Microsoft.Office.Interop.Outlook;

namespace PM_Facturatie
{
    public partial class OutlookApplication : IDisposable
    {
        #region Private Fields

        private readonly OutlookLib.Application _application;
        private OutlookNameSpace _session;
        private bool _disposed;

        #endregion

        #region Public Properties

        /// <summary>
        /// Created on first read and cached; passing this lets the session wrapper refer back to
        /// this application.
        /// </summary>
        public OutlookNameSpace Session => _session ?? (_session = new OutlookNameSpace(this, _application.Session));

        #endregion

        #region Public Methods

        public virtual OutlookMailItem CreateMailItemFromTemplate(string templateFilePath)
        {
            // A whitespace-only path is rejected too, with ArgumentNullException rather than
            // ArgumentException.
            if (string.IsNullOrWhiteSpace(templateFilePath))
            {
                throw new ArgumentNullException(nameof(templateFilePath));
            }

            dynamic template = _application.CreateItemFromTemplate(templateFilePath);

            using (var templateItem = new OutlookMailItem(this, template))
            {
                OutlookMailItem newMailItem = null;

                try
                {
                    dynamic blankMailItem = _application.CreateItem(OutlookLib.OlItemType.olMailItem);
                    newMailItem = new OutlookMailItem(this, blankMailItem);

                    newMailItem.Recipients.Add(templateItem.Recipients);
                    newMailItem.ReplyRecipients.Add(templateItem.ReplyRecipients);
                    newMailItem.Subject = templateItem.Subject;
                    newMailItem.Importance = templateItem.Importance;
                    newMailItem.Sensitivity = templateItem.Sensitivity;
                    newMailItem.OriginatorDeliveryReportRequested = templateItem.OriginatorDeliveryReportRequested;
                    newMailItem.ReadReceiptRequested = templateItem.ReadReceiptRequested;

                    // The format is copied first, then only the matching body property: HtmlBody
                    // for HTML, RichTextBody for rich text, and plain Body for any other format.
                    newMailItem.BodyFormat = templateItem.BodyFormat;

                    switch (templateItem.BodyFormat)
                    {
                        case OutlookLib.OlBodyFormat.olFormatHTML:
                            newMailItem.HtmlBody = templateItem.HtmlBody;
                            break;

                        case OutlookLib.OlBodyFormat.olFormatRichText:
                            newMailItem.RichTextBody = templateItem.RichTextBody;
                            break;

                        default:
                            newMailItem.Body = templateItem.Body;
                            break;
                    }

                    newMailItem.Attachments.Add(templateItem.Attachments);

                    // Returning leaves the using block, so the template wrapper is disposed while
                    // the new item stays alive for the caller.
                    return newMailItem;
                }
                catch
                {
                    // Rollback
                    newMailItem?.Dispose();

                    // The bare throw keeps the original exception and stack trace after the
                    // partially built item is disposed.
                    throw;
                }
            }
        }

        public virtual void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion

        #region Private Methods

        private void Application_Quit()
        {
            Dispose(true);
        }

        #endregion

        #region Destructor

        ~OutlookApplication()
        {
            // Passes false to signal that the call comes from the finalizer and not from an
            // explicit Dispose.
            Dispose(false);
        }

        #endregion
    }
}
