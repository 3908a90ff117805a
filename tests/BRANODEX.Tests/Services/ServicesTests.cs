using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.Services
{
    [Collection("ConfigService")]
    public class LicentieEnLoggingTests
    {
        private const string GewijzigdeLicentie = "<dsLicentie><Client><LicenseNumber>1</LicenseNumber><Name>Kantoor</Name>" +
            "<StartDate>2020-01-01T00:00:00</StartDate><EndDate>2099-01-01T00:00:00</EndDate><Key>ONJUIST</Key></Client></dsLicentie>";

        [Theory]
        [InlineData(null, LicentieError.NotFound)]
        [InlineData("geen xml", LicentieError.NotFound)]
        [InlineData(GewijzigdeLicentie, LicentieError.InvalidKey)]
        public void LicenceThatIsMissingUnreadableOrAlteredIsRefused(string inhoud, LicentieError fout)
        {
            using (var sandbox = new ConfigSandbox())
            {
                ConfigService.Current.LicensePath = sandbox.Root;
                if (inhoud != null)
                    File.WriteAllText(ConfigService.Current.LicenseFile, inhoud);
                LicentieService.Reload();

                var refused = Assert.Throws<LicentieException>(() => LicentieService.Current.HeeftGeldigeLicentie(LicentieID.RECBB));
                Assert.Equal(fout, refused.ErrorCode);
                Assert.Null(LicentieService.Current.Licentiehouder);
                Assert.Throws<LicentieException>(() => new ModuleApp("Balans", sandbox.Root, "PM_TordeLix.exe", LicentieID.RECBB));
                Assert.Equal("Er is een fout opgetreden bij het ophalen van de licentie informatie." + Environment.NewLine,
                    LicentieService.Current.CreateLicenseSummary());
            }
        }

        [Fact]
        public void LogAppendsTheExceptionToTheFlatLogFile()
        {
            using (var sandbox = new ConfigSandbox())
            {
                ConfigService.Current.LogPath = sandbox.Root;
                string marker = Guid.NewGuid().ToString();
                LoggingService.Current.Log(new InvalidOperationException(marker));
                LoggingService.Current.Log(new ArgumentException("tweede"));

                string log = File.ReadAllText(Path.GetFullPath(LoggingService.Current.LogPath));
                Assert.Contains("System.InvalidOperationException: " + marker, log);
                Assert.True(log.IndexOf(marker) < log.IndexOf("System.ArgumentException: tweede"));
                Assert.Equal(2, log.Split(new[] { "----------------------------------------" }, StringSplitOptions.None).Length - 1);
            }
        }

        [Fact]
        public void RecordCommandLineCarriesModuleUserServerAndRelation()
        {
            using (var sandbox = new ConfigSandbox(("ProgPath", "/prog")))
            {
                sandbox.Server(("DataBase.Server", "sql01"), ("DataBase.Naam", "Kantoor"));
                var command = new VpbModuleCommand(new ModuleApp("VPB", "/classic", "BRANODEX-Record.mde"), null,
                    new Personeelslid { ID = 5, Gebruikersnaam = "jan" }, null);
                MethodInfo create = typeof(RecordCommand).GetMethod("CreateArguments", BindingFlags.NonPublic | BindingFlags.Instance);
                object vpb = Enum.ToObject(create.GetParameters()[1].ParameterType, 3);

                Assert.Equal("\"" + Path.Combine("/classic", "BRANODEX-Record.mde") + "\" /cmd @13@25@3/prog@4sql01@5Kantoor@6jan@742@",
                    create.Invoke(command, new[] { new Relatie { ID = 42 }, vpb }));
            }
        }
    }

    public class ServicesRuleTests
    {
        private static string Arguments(ExeModuleCommand command, Relatie relatie) =>
            (string)typeof(ExeModuleCommand).GetMethod("CreateArguments", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(command, new object[] { relatie });

        [Fact]
        public void ExeCommandLineHoldsClientWindowAndExtraArguments()
        {
            var gebruiker = new Personeelslid { ID = 5 };
            var command = new ExeModuleCommand(new ModuleApp("Dossier"), null, gebruiker, null, true, "frmRelatieDossier")
            {
                AdditionalCommandArguments = new List<CommandArgument> { new CommandArgument { ID = "-i", Value = "7" }, new CommandArgument { ID = "-d", Value = " " } }
            };
            var klant = new Relatie { ID = 42, Klant = new Klant { KvkNummer = "12345678" } };

            Assert.Equal("-r 42 -f frmRelatieDossier -i 7", Arguments(command, klant));
            Assert.Equal("-f frmRelatieDossier -i 7", Arguments(command, new Relatie { ID = 43 }));
            Assert.Null(Arguments(new ExeModuleCommand(new ModuleApp("Scan"), null, gebruiker, null, true, false), klant));
            Assert.Equal("-k 12345678", Arguments(new SbrManagerModuleCommand(new ModuleApp("SBR"), null, gebruiker, null, true), klant));
        }

        [Fact]
        public void OnlyActiveNamedStaffOtherThanTheAdministratorCountAsUsers()
        {
            var personeel = new[]
            {
                new Personeelslid { ID = 1, Gebruikersnaam = "ADMIN" },
                new Personeelslid { ID = 2, Gebruikersnaam = "jan", DatumUitDienst = DateTime.Today.AddDays(1) },
                new Personeelslid { ID = 3, Gebruikersnaam = "piet", DatumUitDienst = DateTime.Today },
                new Personeelslid { ID = 4, Gebruikersnaam = "kees", Overlijdensdatum = DateTime.Today.AddYears(-1) },
                new Personeelslid { ID = 5, Gebruikersnaam = "" },
            };

            Assert.True(AuthenticationService.IsAdministrator(personeel[0]));
            Assert.False(AuthenticationService.IsAdministrator(personeel[1]));
            Assert.Equal(new[] { 2 }, personeel.AsQueryable()
                .Where(AuthenticationService.IsActieveGebruikerFilter).Where(AuthenticationService.IsNotAdminFilter).Select(p => p.ID));
        }

        [Fact]
        public void RemovingASettingNeedsAName()
        {
            Assert.Throws<ArgumentNullException>(() => InstellingenService.Current.VerwijderInstelling(""));
        }

        [Theory]
        [InlineData("2021-01-01", 53, 2020)]
        [InlineData("2020-12-31", 53, 2020)]
        [InlineData("2019-12-30", 1, 2020)]
        [InlineData("2024-12-30", 1, 2025)]
        [InlineData("2023-01-01", 52, 2022)]
        [InlineData("2026-06-15", 25, 2026)]
        public void WeekNumbersFollowIso8601(string datum, int week, int jaar)
        {
            DateService.GetWeekNumber(DateTime.Parse(datum), out int weekNumber, out int year);

            Assert.Equal((week, jaar), (weekNumber, year));
            Assert.Equal(DateService.GetWeekStartDate(DateTime.Parse(datum)), DateService.GetWeekStartDate(week, jaar));
        }

        [Fact]
        public void LongYearsHave53Weeks()
        {
            Assert.Equal(new[] { 53, 52, 52, 53 }, new[] { 2020, 2021, 2023, 2026 }.Select(DateService.GetMaxWeekNumber));
        }

        [Theory]
        [InlineData("jan", "Jan")]
        [InlineData("", "")]
        [InlineData("   ", "   ")]
        public void CapitalizeFirstCapitalizesTheFirstLetterAndLeavesBlankTextAsItIs(string waarde, string verwacht)
        {
            Assert.Equal(verwacht, HelperService.CapitalizeFirst(waarde));
        }
    }
}
