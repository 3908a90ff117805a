using System;
using BRANODEX.Webservice.Base;
using Xunit;

namespace BRANODEX.Tests.BaseLayer
{
    public class WebserviceBaseTests
    {
        [Fact]
        public void ServiceAddressesFollowTheEnvironment()
        {
            Assert.Equal("https://localhost:44321/PmrStatisticsService.svc", new StatisticsServiceLocation(OtapEnvironments.development).Uri.ToString());
            Assert.Equal("acceptance", new LicenseServiceLocation(OtapEnvironments.acceptance).Name.ToString());
            Assert.Contains("prod", UpdateManagerDownloadsLocation.GetUpdateManagerDownloadsLocationUriByOtapEnvironment(OtapEnvironments.production).Host);
            Assert.Equal("https://mijn.sbrwebmanager.example", new Constants(OtapEnvironments.production).SBR_WebAppSite);

            Assert.Throws<ArgumentException>(() => SbrDownloadsLocation.GetSbrDownloadsLocationUriByOtapEnvironment(OtapEnvironments.undefined));
            Assert.Throws<ArgumentNullException>(() => new Constants(OtapEnvironments.test));
        }

        [Fact]
        public void CryptTurnsTextBackAndGivesEmptyForTextItCannotDecrypt()
        {
            string encrypted = EncryptDecryptProvider.Crypt("Wachtwoord 1", true);

            Assert.NotEqual("Wachtwoord 1", encrypted);
            Assert.Equal("Wachtwoord 1", EncryptDecryptProvider.Crypt(encrypted, false));
            Assert.Equal("", EncryptDecryptProvider.Crypt("geen base64!", false));
        }
    }
}
