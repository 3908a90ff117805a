/*
 * Sends invoices and test messages through Outlook, using wrapper types around the Outlook
 * application, mail items, recipients and attachments. Public Verzend picks a mode from the global
 * FactuurdossierService.IsFactuurdossier flag. Dossier mode takes file paths from
 * FactuurdossierFileService, including a UBL path, while the other mode writes temporary invoice
 * and specification files and deletes them afterwards. Both modes end in the private Verzend,
 * which builds a mail item from a template file, merges invoice variables, sets the sender and
 * recipients, attaches files and sends. The database context is used only to look up e-mail
 * templates, and the Outlook application lives as long as the service.
 */
using System;
using Microsoft.Office.Interop.Outlook;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie
{
    /// <summary>
    /// Owns one OutlookApplication for its whole lifetime, so callers must dispose the service to
    /// release it.
    /// </summary>
    public class OutlookService : IDisposable
    {
        /// <summary>
        /// Created as soon as the service is constructed, whether or not anything is ever sent.
        /// </summary>
        public OutlookApplication Application { get; } = new OutlookApplication();

        /// <summary>
        /// Supplied by the caller and never disposed here, so the caller keeps ownership.
        /// </summary>
        private readonly Entities _dbContext;

        /// <summary>
        /// Makes a repeated Dispose call a no-op.
        /// </summary>
        private bool _disposed;

        public OutlookService(Entities dbContext)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
        }

        /// <summary>
        /// Both branches validate the invoice again, but only the dossier branch passes a UBL path
        /// on, so the temp-file mode never attaches UBL.
        /// </summary>
        public void Verzend(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            if (FactuurdossierService.IsFactuurdossier)
            {
                VerzendFactuurDossier(factuur);
            }
            else
            {
                VerzendFactuur(factuur);
            }
        }

        /// <summary>
        /// Sends the entity's template, or the default one, to a single address. It applies no
        /// variable merge, so any placeholders in the template are sent as they are.
        /// </summary>
        public void VerzendTestMail(Entiteit entiteit, string emailAddress)
        {
            if (entiteit == null)
            {
                throw new ArgumentNullException(nameof(entiteit));
            }

            if (string.IsNullOrWhiteSpace(emailAddress))
            {
                throw new ArgumentNullException(nameof(emailAddress));
            }

            // Declared outside the try so that the finally block can dispose it even when creating
            // or sending throws.
            OutlookMailItem mailItem = null;

            try
            {
                var emailsjabloon = entiteit.Emailsjabloon;
                // An entity without its own template falls back to the default template from the
                // database.
                if (emailsjabloon == null)
                {
                    var emailsjabloonService = new EmailsjabloonService(_dbContext);
                    emailsjabloon = emailsjabloonService.GetDefaultEmailsjabloon();
                }

                // The template is written to a file because the mail item is created from a file
                // path.
                var templateFilepath = TempFileService.CreateEmailSjabloonFile(emailsjabloon);

                mailItem = Application.CreateMailItemFromTemplate(templateFilepath);

                // Uses a whitespace check, so a template whose subject is only spaces also gets
                // the subject "Test".
                if (string.IsNullOrWhiteSpace(mailItem.Subject))
                {
                    mailItem.Subject = @"Test";
                }

                // When the entity has no digital-invoice address, no sender is set on the item.
                if (!string.IsNullOrWhiteSpace(entiteit.EmailDigitaleFactuur))
                {
                    mailItem.SetSender(entiteit.EmailDigitaleFactuur);
                }

                AddRecipient(mailItem, emailAddress);

                mailItem.Send();

                // Runs only after Send returns, and it checks for the file before deleting it.
                if (System.IO.File.Exists(templateFilepath))
                {
                    TempFileService.DeleteFile(templateFilepath);
                }
            }
            finally
            {
                // Releases the mail item wrapper whether sending succeeded or threw.
                mailItem?.Dispose();
            }
        }

        private void VerzendFactuur(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            // LoadData runs before the temporary files are created from the invoice.
            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.LoadData();

            var factuurFilePath = TempFileService.CreateEmailFactuurFile(factuur);
            var specificatieFilePath = TempFileService.CreateEmailSpecificatieFile(factuur);

            // Passes null for the UBL path, so the UBL check in Verzend is always skipped here.
            Verzend(factuur, factuurFilePath, specificatieFilePath, null);

            // These temporary files are removed only when Verzend returns normally.
            if (System.IO.File.Exists(factuurFilePath))
            {
                System.IO.File.Delete(factuurFilePath);
            }

            if (System.IO.File.Exists(specificatieFilePath))
            {
                System.IO.File.Delete(specificatieFilePath);
            }
        }

        private void VerzendFactuurDossier(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            // In dossier mode the files belong to the dossier and are not deleted after sending.
            var factuurdossierFileService = FactuurdossierFileService.Create();
            var factuurFilePath = factuurdossierFileService.CreateFactuurFilePath(factuur);
            var specificatieFilePath = factuurdossierFileService.CreateSpecificatieFilePath(factuur);
            var ublFilePath = factuurdossierFileService.CreateUblFilePath(factuur);

            // Runs before Verzend, which reads factuur.Emailbijlagen when it attaches files.
            factuurdossierFileService.LoadEmailbijlagen(factuur);

            Verzend(factuur, factuurFilePath, specificatieFilePath, ublFilePath);
        }

        /// <summary>
        /// Every file check runs before Send, so a single missing file aborts the whole message.
        /// ublFilePath may be null.
        /// </summary>
        private void Verzend(Factuur factuur, string factuurFilePath, string specificatieFilePath, string ublFilePath)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            OutlookMailItem mailItem = null;

            try
            {
                var emailsjabloonService = new EmailsjabloonService(_dbContext);
                // The template is chosen per invoice by EmailsjabloonService.
                var templateFilepath = TempFileService.CreateEmailSjabloonFile(emailsjabloonService.GetEmailsjabloon(factuur));
                var variableManager = new VariableManager(factuur);

                mailItem = Application.CreateMailItemFromTemplate(templateFilepath);

                // The default subject holds placeholders, and it is set before the merge so that
                // MergeMailItem resolves them along with the body.
                if (string.IsNullOrEmpty(mailItem.Subject))
                {
                    mailItem.Subject = @"Digitale factuur [=Factuur_Nummer] van [=Factuur_Datum]";
                }

                // Runs after the default subject is set and before recipients and attachments are
                // added.
                MergeMailItem(mailItem, variableManager);

                if (!string.IsNullOrEmpty(factuur.Entiteit.EmailDigitaleFactuur))
                {
                    mailItem.SetSender(factuur.Entiteit.EmailDigitaleFactuur);
                }

                // Both recipient fields are optional. When both are empty, no recipient is added
                // and Send is still called.
                if (!string.IsNullOrEmpty(factuur.VoorEmail))
                {
                    AddRecipient(mailItem, factuur.VoorEmail);
                }

                if (!string.IsNullOrEmpty(factuur.VoorEmail2))
                {
                    AddRecipient(mailItem, factuur.VoorEmail2);
                }

                // An empty invoice path skips the attachment, but a non-empty path that does not
                // exist throws FileNotFoundException.
                if (!string.IsNullOrEmpty(factuurFilePath))
                {
                    if (!System.IO.File.Exists(factuurFilePath))
                    {
                        throw new System.IO.FileNotFoundException(ErrorMessages.FactuurFileNotFound, factuurFilePath);
                    }
                    AddAttachment(mailItem, factuurFilePath);
                }

                // A specification is required when HeeftSpecificatie is set. A missing path throws
                // InvalidOperationException, and a path to no file throws FileNotFoundException.
                if (factuur.HeeftSpecificatie)
                {
                    if (string.IsNullOrEmpty(specificatieFilePath))
                    {
                        throw new InvalidOperationException(ErrorMessages.SpecificationMissing);
                    }

                    if (!System.IO.File.Exists(specificatieFilePath))
                    {
                        throw new System.IO.FileNotFoundException(ErrorMessages.SpecificationFileNotFound, specificatieFilePath);
                    }
                    AddAttachment(mailItem, specificatieFilePath);
                }

                // UBL is attached only when the global UBL setting, the invoice flag and a
                // non-empty path are all present. A missing path is skipped silently, while a
                // missing file throws.
                if (ApplicationState.Current.IsUblEnabled
                    && factuur.HeeftEmailUblBijlage
                    && !string.IsNullOrEmpty(ublFilePath))
                {
                    if (!System.IO.File.Exists(ublFilePath))
                    {
                        throw new System.IO.FileNotFoundException(ErrorMessages.UblFileNotFound, ublFilePath);
                    }
                    AddAttachment(mailItem, ublFilePath);
                }

                // Extra attachments with an empty DossierFilePath are skipped. Any listed file
                // that does not exist stops the send.
                if (factuur.Emailbijlagen != null)
                {
                    foreach (var emailbijlage in factuur.Emailbijlagen)
                    {
                        if (!string.IsNullOrEmpty(emailbijlage.DossierFilePath))
                        {
                            if (!System.IO.File.Exists(emailbijlage.DossierFilePath))
                            {
                                throw new System.IO.FileNotFoundException(ErrorMessages.AttachmentFileNotFound, emailbijlage.DossierFilePath);
                            }
                            AddAttachment(mailItem, emailbijlage.DossierFilePath);
                        }
                    }
                }

                mailItem.Send();

                // The temporary template file is deleted only after a successful Send.
                if (System.IO.File.Exists(templateFilepath))
                {
                    System.IO.File.Delete(templateFilepath);
                }
            }
            finally
            {
                mailItem?.Dispose();
            }
        }

        /// <summary>
        /// Adds one address and resolves it at once; the recipient wrapper is released right
        /// afterwards.
        /// </summary>
        private static void AddRecipient(OutlookMailItem mailItem, string emailAddress)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }

            if (string.IsNullOrWhiteSpace(emailAddress))
            {
                throw new ArgumentNullException(nameof(emailAddress));
            }

            OutlookRecipient recipient = null;

            try
            {
                recipient = mailItem.Recipients.Add(emailAddress);
                recipient.Resolve(10);
            }
            finally
            {
                // Disposed in finally so the wrapper is released even if Resolve throws.
                recipient?.Dispose();
            }
        }

        /// <summary>
        /// Attaches the file by value and shows only its file name, not the full path.
        /// </summary>
        private static void AddAttachment(OutlookMailItem mailItem, string filePath)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }

            if (string.IsNullOrWhiteSpace(filePath))
            {
                throw new ArgumentNullException(nameof(filePath));
            }

            OutlookAttachment attachment = null;

            try
            {
                attachment = mailItem.Attachments.Add(filePath, OutlookAttachmentType.ByValue, 1, System.IO.Path.GetFileName(filePath));
            }
            finally
            {
                attachment?.Dispose();
            }
        }

        /// <summary>
        /// Replaces placeholders through VariableManager.ResolveEmailText. The subject is always
        /// merged, but only the body property that matches the item's format is rewritten.
        /// </summary>
        private static void MergeMailItem(OutlookMailItem mailItem, VariableManager variableManager)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }

            if (variableManager == null)
            {
                throw new ArgumentNullException(nameof(variableManager));
            }

            mailItem.Subject = variableManager.ResolveEmailText(mailItem.Subject);

            // Any format not listed here, falling to default, leaves the body unmerged.
            switch (mailItem.BodyFormat)
            {
                case OlBodyFormat.olFormatHTML:
                    mailItem.HtmlBody = variableManager.ResolveEmailText(mailItem.HtmlBody);
                    break;
                case OlBodyFormat.olFormatRichText:
                    mailItem.RichTextBody = variableManager.ResolveEmailText(mailItem.RichTextBody);
                    break;
                case OlBodyFormat.olFormatPlain:
                // An unspecified format is handled the same way as plain text, through Body.
                case OlBodyFormat.olFormatUnspecified:
                    mailItem.Body = variableManager.ResolveEmailText(mailItem.Body);
                    break;
                default:
                    break;
            }
        }

        #region IDisposable implementation

        /// <summary>
        /// Disposes the managed resources and then suppresses the finalizer, because nothing
        /// remains for it to do.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// The finalizer calls this with false and so skips the Outlook application; only an
        /// explicit Dispose releases it.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            if (disposing)
            {
                // Elimina los estados administrados (objetos administrados).
                Application?.Dispose();
            }

            // Set on both paths, so a later call to either Dispose or the finalizer returns early.
            _disposed = true;
        }

        /// <summary>
        /// Runs only if Dispose was never called, and it releases nothing managed.
        /// </summary>
        ~OutlookService()
        {
            Dispose(false);
        }

        #endregion
    }
}
