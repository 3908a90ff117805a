using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Forms.Integration;
using BRANODEX.File.Registration;
using BRANODEX.ModelRegistratie;
using Microsoft.Office.Interop.Outlook;
using Microsoft.Office.Tools;

namespace WelraLor.Office.Outlook2013
{
    /// <summary>
    /// Registers one mail item in the dossier: a custom task pane on the mail's window holds the document
    /// registration (BRANODEX.File.Registration) of a copy of the mail. Saving marks the mail as registered and
    /// closes the registration; cancelling closes it.
    /// </summary>
    public abstract class MailItemRegistration : IDisposable
    {
        private readonly Entities _dbContext;

        private string _mailItemDirectoryPath;

        private bool _disposed;

        protected MailItemRegistration(Entities dbContext)
        {
            if (dbContext == null)
            {
                throw new ArgumentNullException(nameof(dbContext));
            }

            _dbContext = dbContext;
        }

        public MailItem MailItem { get; protected set; }

        public CustomTaskPane CustomTaskPane { get; private set; }

        public DocumentRegistrationViewModel DocumentRegistration { get; private set; }

        public abstract void DisplayCustomTaskPane();

        protected void DisplayCustomTaskPane(MailItem mailItem, object window)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }

            if (window == null)
            {
                throw new ArgumentNullException(nameof(window));
            }

            // The dossier gets the mail as a .msg file, saved in a folder of its own.
            _mailItemDirectoryPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_mailItemDirectoryPath);
            var fileName = new string((string.IsNullOrWhiteSpace(mailItem.Subject) ? "E-mail" : mailItem.Subject.Trim())
                .Select(character => Path.GetInvalidFileNameChars().Contains(character) ? '_' : character).ToArray());
            var mailItemPath = Path.Combine(_mailItemDirectoryPath, fileName + ".msg");
            mailItem.SaveAs(mailItemPath, OlSaveAsType.olMSG);

            DocumentRegistration = new DocumentRegistrationViewModel(_dbContext);
            DocumentRegistration.Document.SourcePath = mailItemPath;
            DocumentRegistration.Document.IsSourcePathReadOnly = true;
            DocumentRegistration.Document.Subject = mailItem.Subject;
            DocumentRegistration.Saved += DocumentRegistration_Saved;
            DocumentRegistration.Canceled += DocumentRegistration_Canceled;

            var control = new UserControl();
            control.Controls.Add(new ElementHost { Dock = DockStyle.Fill, Child = new DocumentRegistrationView { DataContext = DocumentRegistration } });
            CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(control, LocalizationSource.Instance["MailItemRegistration_CustomTaskPane_Title"], window);
            CustomTaskPane.Visible = true;
        }

        private void DocumentRegistration_Saved(object sender, EventArgs eventArgs)
        {
            MailItem.AddDocumentRegisteredCategory();
            MailItem.Save();
            Close();
        }

        private void DocumentRegistration_Canceled(object sender, EventArgs eventArgs)
        {
            Close();
        }

        public void Close()
        {
            OnClosing();
        }

        /// <summary>
        /// Raised when the registration is done with: saved, cancelled, failed, or its window closed.
        /// </summary>
        public event EventHandler Closing;

        protected virtual void OnClosing()
        {
            Closing?.Invoke(this, EventArgs.Empty);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            if (disposing)
            {
                if (DocumentRegistration != null)
                {
                    DocumentRegistration.Saved -= DocumentRegistration_Saved;
                    DocumentRegistration.Canceled -= DocumentRegistration_Canceled;
                    DocumentRegistration.Dispose();
                }

                _dbContext.Dispose();

                if (_mailItemDirectoryPath != null && Directory.Exists(_mailItemDirectoryPath))
                {
                    Directory.Delete(_mailItemDirectoryPath, true);
                }
            }

            _disposed = true;
        }
    }
}
