using System;
using System.Diagnostics;
using System.IO;
using BRANODEX.Configuration;
using BRANODEX.IdentityModel;
using BRANODEX.Online;
using BRANODEX.Online.DigiRecord;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// The DigiRecord state and actions the screens share: configured (a licensee number is stored), registration
    /// switched on, signed in; sign in and out, and open or browse a document stored online.
    /// </summary>
    public static class DigiRecordAccess
    {
        public static bool IsConfigured()
        {
            return ConfigService.Current.UserSettings.HasDigiRecordLicenseeNumber();
        }

        public static bool IsRegistrationEnabled()
        {
            return IsConfigured() && ConfigService.Current.UserSettings.IsDigiRecordEnabled();
        }

        public static bool IsAuthenticated()
        {
            return IsConfigured() && ApiAccess.CreateDigiRecordAuthorizationAccessor().IsAuthenticated();
        }

        public static void SignIn()
        {
            ApiAccess.CreateDigiRecordAuthorizationAccessor().SignIn();
        }

        public static void SignOut()
        {
            ApiAccess.CreateDigiRecordAuthorizationAccessor().SignOut();
        }

        /// <summary>
        /// Downloads the document into a folder of its own under the temp folder and opens it with the program
        /// Windows has for its type; the copy is not sent back.
        /// </summary>
        public static void OpenDocument(Guid documentId)
        {
            var documents = ApiAccess.CreateDigiRecordClient().Documents;
            var document = documents.LocateDocument(documentId) ?? throw new FileNotFoundException($"Document {documentId} niet gevonden in DigiRecord.");

            var directory = Path.Combine(Path.GetTempPath(), "DigiRecord", documentId.ToString("N"));
            Directory.CreateDirectory(directory);
            var path = Path.Combine(directory, DigiRecordDocument.GetFileName(document));

            documents.DownloadDocument(document.DossierId, document.FolderId, document.Id, path);
            Process.Start(new ProcessStartInfo { FileName = path, UseShellExecute = true });
        }

        public static void BrowseDocument(Guid documentId)
        {
            ApiAccess.CreateDigiRecordClient().Documents.BrowseDocument(documentId);
        }
    }
}
