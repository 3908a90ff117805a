using System;
using System.IO;
using System.Linq;
using BRANODEX.LicenseFileService.Base;
using BRANODEX.LicenseFileService.Base.Models;
using Xunit;

namespace BRANODEX.Tests.Online
{
    // The licence file service can't be had: a local server answers. The file it sends is stored as
    // it comes; it is no licence that passes the licence check.
    public class LicenseFileServiceClientTests : IDisposable
    {
        private readonly LocalServer _server = new LocalServer();
        private readonly string _folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;

        [Fact]
        public void LogsInDownloadsAndStoresTheLicenceFileKeepingTheOldCopy()
        {
            _server.Answer("POST /users/authenticate", 200, "{\"token\":\"jwt-1\"}")
                .Answer("GET /api/LicenseFile/12345?licenseFileTypeName=PmLicense", 200, "<Licentie>nieuw</Licentie>");
            var file = Path.Combine(_folder, "BRANODEX-License.xml");
            File.WriteAllText(file, "<Licentie>oud</Licentie>");

            using (var client = new LicenseFileServiceClient(_server.Uri, "12345", "geheim"))
                Assert.True(client.DownloadAndSaveLicensefileAsync(_folder, LicenseFileType.GetLicenseFileTypeByName("PmLicense")).Result);

            Assert.Equal("<Licentie>nieuw</Licentie>", File.ReadAllText(file));
            Assert.Equal("<Licentie>oud</Licentie>", File.ReadAllText(Path.Combine(_folder, "BRANODEX-License.old")));
            Assert.True(new FileInfo(file).IsReadOnly);
            Assert.Contains("\"LicenseeNumber\":\"12345\"", _server.Received.First().Body);
            Assert.Equal("Bearer jwt-1", _server.Received.Last().Authorization);
        }

        [Fact]
        public void RefusesALicenceNumberThatIsNotDigitsAndAFailedLogin()
        {
            _server.Answer("POST /users/authenticate", 401, "");

            Assert.Throws<ArgumentException>(() => new LicenseFileServiceClient(_server.Uri, "12a45", "geheim"));
            var exception = Assert.Throws<AggregateException>(() => new LicenseFileServiceClient(_server.Uri, "12345", "fout")
                .DownloadAndSaveLicensefileAsync(_folder, LicenseFileType.GetLicenseFileTypeByName("PmLicense")).Result).InnerException;
            Assert.IsType<UnauthorizedAccessException>(exception);
            Assert.Empty(Directory.GetFiles(_folder));
        }

        public void Dispose()
        {
            _server.Dispose();
            foreach (var file in Directory.GetFiles(_folder)) File.SetAttributes(file, FileAttributes.Normal);
            Directory.Delete(_folder, true);
        }
    }
}
