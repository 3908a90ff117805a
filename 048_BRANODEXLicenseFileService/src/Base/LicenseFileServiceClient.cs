/*
 * Client for a remote license-file service that logs in with a licensee number and password,
 * caches the bearer token it receives, and uses that token to upload, delete or download license
 * files. Upload, delete and download each call GetTokenFromLicenseFileServiceAsync first and throw
 * UnauthorizedAccessException when it reports false. A download writes the returned content to
 * disk only after any existing file has been moved to a ".old" backup, and the new file is marked
 * read-only. Dispose releases only the shared authentication HttpClient.
 */
using Newtonsoft.Json;
using BRANODEX.LicenseFileService.Base.Models;
using BRANODEX.LicenseFileService.Models;
using System;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;

namespace BRANODEX.LicenseFileService.Base
{
    public class LicenseFileServiceClient : IDisposable
    {
        /// <summary>
        /// Holds the token from the last successful login, or the token passed to the token-only
        /// constructor; once it is non-empty, no further login requests are made.
        /// </summary>
        private string _bearerToken;
        private bool _disposed;
        private string LicenseeNumber { get; set; }

        public string BearerToken => _bearerToken;

        private HttpClient ServiceClient { get; set; }

        private Uri LicenseFileServiceLocation { get; set; }

        private AuthenticateModel ServiceUser { get; set; }

        /// <summary>
        /// Passed to Path.ChangeExtension, so "BRANODEX-License.xml" is backed up as
        /// "BRANODEX-License.old".
        /// </summary>
        private readonly string backupExtension = ".old";
        /// <summary>
        /// Sets only the token, leaving the service location, credentials and ServiceClient unset;
        /// GetTokenFromLicenseFileServiceAsync then returns true at once without any request.
        /// </summary>
        public LicenseFileServiceClient(string bearerToken)
        {
            _bearerToken = bearerToken;
        }

        /// <summary>
        /// Checks the licensee number and password before anything is stored, so a bad argument
        /// throws before the HttpClient is created.
        /// </summary>
        public LicenseFileServiceClient(Uri licenseFileServiceLocation, string licenseeNumber, string password)
        {
            LicenseeNumber = licenseeNumber ?? throw new ArgumentNullException(nameof(licenseeNumber));
            if (!Models.LicenseFile.ValidateLicenseNumber(licenseeNumber))
            {
                throw new ArgumentException("Het licentieNummer mag geen alfanumerieke tekens bevatten");
            }

            if (string.IsNullOrWhiteSpace(password))
            {
                throw new ArgumentNullException(nameof(password));
            }

            LicenseFileServiceLocation = licenseFileServiceLocation;
            ServiceUser = new AuthenticateModel
            {
                LicenseeNumber = licenseeNumber,
                Password = password,
            };

            InitHttpClient();
        }

        /// <summary>
        /// True once a token is held, whether from a login or from the token-only constructor.
        /// </summary>
        public bool LoginSuccessFull => !string.IsNullOrEmpty(BearerToken);

        private void InitHttpClient()
        {
            // ServicePointManager is static, so this TLS 1.2 setting applies to every connection
            // in the process, not just this client.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
            ServiceClient = new HttpClient
            {
                Timeout = TimeSpan.FromSeconds(20)
            };
        }

        /// <summary>
        /// Returns true with a cached token, true after a 200 response that carries a token, and
        /// false on 401; any other status throws UnauthorizedAccessException with the status name,
        /// e.g. "InternalServerError".
        /// </summary>
        public async Task<bool> GetTokenFromLicenseFileServiceAsync()
        {
            if (!string.IsNullOrEmpty(BearerToken))
            {
                return true;
            }

            string url = LicenseFileServiceLocation.ToString() + string.Format("users/authenticate");

            var content = new StringContent(JsonConvert.SerializeObject(ServiceUser), Encoding.UTF8, "Application/json");

            var res = await ServiceClient.PostAsync(url, content);

            var jsonResponse = res.Content.ReadAsStringAsync().Result;
            var statusCode = res.StatusCode;
            if (statusCode == HttpStatusCode.OK)
            {
                var user = JsonConvert.DeserializeObject<Entities.User>(jsonResponse);
                if (string.IsNullOrEmpty(user.Token))
                {
                    throw new Exception("No authorization token received from service");
                }
                _bearerToken = user.Token;
                return true;
            }
            else if (statusCode == HttpStatusCode.Unauthorized)
            {
                return false;
            }
            else
            {
                throw new UnauthorizedAccessException(statusCode.ToString());
            }
        }


        /// <summary>
        /// licenseFilePath may be a directory or a full path whose last segment equals
        /// licenseFileType.FileName; a null licenseeNumber falls back to the number given at
        /// construction.
        /// </summary>
        public async Task<bool> UploadLicenseFileAsync(LicenseFileType licenseFileType, string licenseFilePath, string licenseeNumber = null)
        {
            bool result = await GetTokenFromLicenseFileServiceAsync();

            if (!result)
            {
                throw new UnauthorizedAccessException(string.Format("User {0} does not exist or invalid password.", LicenseeNumber));
            }

            if (licenseeNumber == null)
            {
                licenseeNumber = LicenseeNumber;
            }

            if (!Models.LicenseFile.ValidateLicenseNumber(licenseeNumber))
            {
                throw new ArgumentException(nameof(licenseeNumber));
            }

            // A path like "C:\lic\BRANODEX-License.xml" is cut back to "C:\lic" so that it can be
            // joined with the type's file name below.
            if (IsFileNamePresentInPath(licenseFilePath, licenseFileType))
            {
                licenseFilePath = Path.GetDirectoryName(licenseFilePath);
            }

            if (!File.Exists(Path.Combine(licenseFilePath, licenseFileType.FileName)))
            {
                throw new FileNotFoundException(nameof(licenseFilePath));
            }

            TransferFile transferFile = new TransferFile();

            // The bytes returned by TransferFile are sent Base64-encoded inside the JSON body.
            string encodeFile = Convert.ToBase64String(transferFile.ReadBinaryFile(licenseFilePath, licenseFileType.FileName));
            string jsonData = JsonConvert.SerializeObject(new Models.LicenseFile
            {
                LicenseFileTypeName = licenseFileType.Name,
                LicenseNumber = licenseeNumber,
                LicenseFileType = licenseFileType,
                Content = encodeFile
            }, Formatting.Indented);

            string path = LicenseFileServiceLocation.ToString() + string.Format("api/LicenseFile/" + "{0}", LicenseeNumber);

            // A separate HttpClient per call carries the bearer header, so ServiceClient's
            // 20-second timeout does not apply to this request.
            HttpClient httpClient = new HttpClient();

            httpClient.DefaultRequestHeaders.Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", BearerToken);

            var httpContent = new StringContent(jsonData, Encoding.UTF8, "Application/json");

            var res = await httpClient.PutAsync(path, httpContent);

            // Only 200 counts as success; any other status, including other 2xx codes, yields
            // false instead of an exception.
            if (res.StatusCode != HttpStatusCode.OK)
            {
                return false;
            }

            var jsonResult = res.Content.ReadAsStringAsync().Result;

            return true;
        }

        /// <summary>
        /// Although the parameter is optional, null is rejected, and only after a login has been
        /// attempted; a non-success response throws WebException with the status name.
        /// </summary>
        public async Task<bool> DeleteLicenseFileFromBlobStoreAsync(string licenseeNumberToRemove = null)
        {
            bool result = await GetTokenFromLicenseFileServiceAsync();

            if (!result)
            {
                throw new UnauthorizedAccessException(string.Format("User {0} does not exist or invalid password.", LicenseeNumber));
            }

            if(licenseeNumberToRemove == null)
            {
                throw new ArgumentNullException(nameof(licenseeNumberToRemove));
            }

            if(!Models.LicenseFile.ValidateLicenseNumber(licenseeNumberToRemove))
            {
                throw new ArgumentException(nameof(licenseeNumberToRemove));
            }
           

            string url = LicenseFileServiceLocation.ToString() + string.Format("api/LicenseFile/" + "{0}", licenseeNumberToRemove);

            HttpClient httpClient = new HttpClient()
            {
                DefaultRequestHeaders =
                {
                    Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", BearerToken)
                }
            };

            var response = httpClient.DeleteAsync(url).Result;

            if (response.IsSuccessStatusCode)
            {
                var jsonResponse = await response.Content.ReadAsStringAsync();
                return true;
            }
            else
            {
                throw new WebException(response.StatusCode.ToString());
            }
        }

        /// <summary>
        /// Requests the file for the constructor's licensee number and the given type name, then
        /// saves it; a non-success response returns false and leaves the disk untouched.
        /// </summary>
        public async Task<bool> DownloadAndSaveLicensefileAsync(string fileDestinationpath, LicenseFileType licenseFileType)
        {
            bool result = await GetTokenFromLicenseFileServiceAsync();

            if (!result)
            {
                throw new UnauthorizedAccessException(string.Format("User {0} does not exist or invalid password.", LicenseeNumber));
            }

            string path = LicenseFileServiceLocation.ToString() + string.Format("api/LicenseFile/" + "{0}" + "?licenseFileTypeName={1}", LicenseeNumber, licenseFileType.Name);

            Models.LicenseFile licenseFile = new Models.LicenseFile(LicenseeNumber, licenseFileType);

            HttpClient httpClient = new HttpClient()
            {
                DefaultRequestHeaders =
                {
                    Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", BearerToken)
                }
            };

            var response = httpClient.GetAsync(path).Result;

            if (response.IsSuccessStatusCode)
            {
                var sJsonResponse = await response.Content.ReadAsStringAsync();

                // The raw response body is handed to the model, and SaveLicenseFile later reads
                // its DecodedContent.
                licenseFile.SetContent(sJsonResponse);

                string destination = fileDestinationpath;

                // A destination that already ends in the type's file name is used as it is;
                // otherwise the file name is appended to the directory.
                if(!IsFileNamePresentInPath(fileDestinationpath, licenseFileType))
                {
                    destination = Path.Combine(fileDestinationpath, licenseFile.LicenseFileType.FileName);
                }

                SaveLicenseFile(licenseFile, destination);
            }
            else
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Refuses to write when DecodedContent is empty, so an empty download never replaces the
        /// existing file or produces a backup.
        /// </summary>
        private void SaveLicenseFile(Models.LicenseFile licenseFile, string destination)
        {
            if (string.IsNullOrEmpty(licenseFile.DecodedContent))
            {
                throw new ArgumentNullException(nameof(licenseFile.DecodedContent));
            }

            if(string.IsNullOrEmpty(destination))
            {
                throw new ArgumentNullException(nameof(destination));
            }

            FileInfo newLicenseFileInfo = new FileInfo(destination);

            // The backup must come first, because the existing file may be read-only from an
            // earlier save, and moving it away clears the way for the write below.
            CreateBackupOfLicenseFile(new FileInfo(destination));

            // The case-insensitive name match picks UTF-8 without a byte-order mark for this one
            // file; every other type is written with code page 1252.
            if(licenseFile.LicenseFileType.FileName.ToLower() == "BRANODEX-License.xml".ToLower())
            {
                UTF8Encoding encoder = new UTF8Encoding(false);
                File.WriteAllText(destination, licenseFile.DecodedContent, encoder);
            }
            else
            {
                File.WriteAllText(destination, licenseFile.DecodedContent, Encoding.GetEncoding(1252));// (1252)Western European (Windows) (Number of encoding i.e code page) and use Encoding.GetEncoding(codePage) to get correct encoding.

            }

            // Replaces all attributes with ReadOnly; the next save relies on
            // CreateBackupOfLicenseFile to clear it again.
            newLicenseFileInfo.Attributes = newLicenseFileInfo.Attributes = FileAttributes.ReadOnly;
        }

        /// <summary>
        /// Does nothing when the destination is missing; otherwise it sets the attributes to
        /// Normal, removes any older backup and renames the file to the ".old" name.
        /// </summary>
        private void CreateBackupOfLicenseFile(FileInfo destinationFile)
        {
            if (destinationFile.Exists)
            {
                FileAttributes currAttributes = destinationFile.Attributes;
                destinationFile.Attributes = FileAttributes.Normal;

                DeletePreviousCopy(Path.ChangeExtension(destinationFile.FullName, backupExtension));

                destinationFile.MoveTo(Path.ChangeExtension(destinationFile.FullName, backupExtension));
            }


        }
        /// <summary>
        /// File.Delete throws on a read-only file, and saved license files are read-only, so that
        /// flag is cleared before deleting.
        /// </summary>
        private void DeletePreviousCopy(string backupFullPath)
        {
            if (File.Exists(backupFullPath))
            {
                FileInfo backupFileInfo = new FileInfo(backupFullPath);
                FileAttributes backupFileAttribs = new System.IO.FileAttributes() { };

                backupFileAttribs = backupFileInfo.Attributes;

                backupFileAttribs = RemoveAttribute(backupFileAttribs, System.IO.FileAttributes.ReadOnly);

                File.SetAttributes(backupFullPath, backupFileAttribs);
                File.Delete(backupFullPath);
            }
        }

        /// <summary>
        /// Clears the given bits and keeps the rest; for ReadOnly|Archive (1|32 = 33), 33 &amp; ~1
        /// leaves 32, which is Archive.
        /// </summary>
        private static FileAttributes RemoveAttribute(FileAttributes attributes, FileAttributes attributesToRemove)
        {
            return (FileAttributes)((int)attributes & ~(int)attributesToRemove);
        }

        /// <summary>
        /// Throws when no token is held and otherwise returns true, without looking at the token's
        /// content.
        /// </summary>
        private bool BearerTokenExpired()
        {
            if (BearerToken == null)
            {
                throw new ArgumentNullException(nameof(BearerToken));
            }
            return true;
        }
        /// <summary>
        /// An ordinal, case-sensitive comparison of the last path segment; a path ending in a
        /// separator has an empty file name and gives false.
        /// </summary>
        private bool IsFileNamePresentInPath(string path, LicenseFileType licenseFileType)
        {
            if (Path.GetFileName(path) == licenseFileType.FileName)
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// The _disposed flag makes repeated calls harmless; only ServiceClient is released, since
        /// the per-call clients are local to their methods.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            { 
                return;
            }

            if (disposing)
            {
                ServiceClient?.Dispose();
            }

            _disposed = true; 
        }

        public void Dispose()
        {
            Dispose(true);
            // The class declares no finalizer, so this matters only for a derived class that adds
            // one.
            GC.SuppressFinalize(this);
        }
    }
}
