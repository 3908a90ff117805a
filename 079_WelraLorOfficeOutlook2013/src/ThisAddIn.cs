using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using BRANODEX.Configuration;
using BRANODEX.ModelRegistratie;
using PmFile = BRANODEX.File.Registration;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace WelraLor.Office.Outlook2013
{
    public partial class ThisAddIn
    {
        /// <summary>
        /// The open registrations, one per Outlook window (explorer or inspector).
        /// </summary>
        internal Dictionary<object, MailItemRegistration> MailItemRegistrations { get; } = new Dictionary<object, MailItemRegistration>();

        /// <summary>
        /// The guids of the mails sent with "send and register" in this session.
        /// </summary>
        internal List<Guid> SentMessageGuids { get; } = new List<Guid>();

        private void ThisAddIn_Startup(object sender, EventArgs eventArgs)
        {
            // The category that marks registered mails goes on the master category list once.
            Outlook.Categories categories = null;
            try
            {
                categories = this.Application.Session.Categories;
                if (!categories.HasDocumentRegisteredCategory())
                {
                    categories.AddDocumentRegisteredCategory();
                }
            }
            finally
            {
                if (categories != null && Marshal.IsComObject(categories))
                {
                    Marshal.ReleaseComObject(categories);
                }
            }
        }

        private void ThisAddIn_Shutdown(object sender, EventArgs eventArgs)
        {
            foreach (var registration in this.MailItemRegistrations.Values.ToList())
            {
                registration.Dispose();
            }

            this.MailItemRegistrations.Clear();
        }

        /// <summary>
        /// Registering takes a BRANODEX-Record user: the one signed in through the configuration.
        /// </summary>
        internal void Authorize()
        {
            if (!ConfigService.Current.UserSettings.IsAuthenticated())
            {
                throw new UnauthorizedAccessException(LocalizationSource.Instance["ErrorMessage_NotAuthenticated"]);
            }
        }

        internal Entities GetDbContext()
        {
            return Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);
        }

        /// <summary>
        /// The user's registration settings as they are stored now.
        /// </summary>
        internal PmFile.SettingsViewModel GetSettings()
        {
            return new PmFile.SettingsViewModel();
        }

        private void InternalStartup()
        {
            this.Startup += new EventHandler(this.ThisAddIn_Startup);
            this.Shutdown += new EventHandler(this.ThisAddIn_Shutdown);
        }
    }
}
