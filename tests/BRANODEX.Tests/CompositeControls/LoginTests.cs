using BRANODEX.CompositeControls;
using BRANODEX.Services;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.CompositeControls
{
    [Collection("ConfigService")]
    public class LoginTests
    {
        [Fact]
        public void RecordLoginThatTheServiceCannotConfirmLeavesTheUserSignedOut()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("DataBase.Server", "np:sql01"), ("DataBase.IsTrusted", "True"), ("DataBase.Naam", "Kantoor"));
                var login = new LoginPMRecordViewModel();

                Assert.False(login.Login("jan", ""));

                Assert.False(login.IsAangemeld);
                Assert.Equal(0, login.PersoonID);
                Assert.False(AuthenticationService.Current.ThrowExceptions);
                Assert.True(AuthenticationService.Current.AllowBlankPassword);
                login.GebruikersNaam = "piet";
                Assert.Equal(-1, login.PersoonID);
            }
        }
    }
}
