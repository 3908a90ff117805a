using System.Collections.Generic;
using System.Data;
using System.Linq;
using BRANODEX.Configuration;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    [Collection("ConfigService")]
    public class BrugstaatTests
    {
        /// <summary>BBHelpers opens the configured database when it is first used; without settings it has none, and the tests give it theirs.</summary>
        private static BBHelpers Helpers(DataBase db)
        {
            ConfigService.Current.RaiseException = false;
            BBHelpers helpers = BBHelpers.Current;
            ConfigService.Current.RaiseException = true;
            var flags = System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance;
            typeof(BBHelpers).GetField("database", flags).SetValue(helpers, db);
            typeof(BBHelpers).GetField("RelId", flags).SetValue(helpers, 7);
            helpers.Setting = new SettingsData { LanguageID = "NL" };
            helpers.Languages = new List<LanguageData> { new LanguageData { LanguageID = "NL" }, new LanguageData { LanguageID = "EN" } };
            helpers.BridgeScheme = new List<BridgeSchemeData>
            {
                new BridgeSchemeData { BridgeCode = "101", Description = "Kas" }, new BridgeSchemeData { BridgeCode = "102", Description = "Bank" }
            };
            return helpers;
        }

        private static AccountSchemeData Account(BBHelpers helpers, string journalCode, string bridgeCode) => new AccountSchemeData
        {
            JournalCode = journalCode, OriginalJournalCode = journalCode, Description = "Rekening " + journalCode, OriginalDescription = "Rekening " + journalCode,
            BridgeCode = bridgeCode, OriginalBridgeCode = bridgeCode, CheckSubCode = helpers.GetSubCodeDescription, GetSubCode = helpers.GetBridge
        };

        [Fact]
        public void SavingTheSchemeWritesTheChangedLinksAndKeepsAnAccountWhileAnotherLinkRemains()
        {
            var db = TordeLixDatabase.Create("INSERT INTO bb_bridge VALUES (7, '1000', '102')",
                "INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, RBE, Priority) VALUES (7, '8000', 2024, 12, -100, 'R', 0)");
            var helpers = Helpers(db);
            var kas = Account(helpers, "1000", "101");
            var kasBank = Account(helpers, "1000", "102");
            var bank = Account(helpers, "1100", "102");
            var omzet = Account(helpers, "8000", "801");
            var nieuw = new AccountSchemeData { IsAdded = true, GetSubCode = helpers.GetBridge, CheckSubCode = helpers.GetSubCodeDescription };
            nieuw.JournalCode = "1100";
            Assert.Equal("102", nieuw.BridgeCode);
            nieuw.JournalCode = "1200";
            nieuw.BridgeCode = "101";
            bank.BridgeCode = "101";
            kasBank.IsDeleted = omzet.IsDeleted = true;

            Assert.Equal("Kas", nieuw.BridgeDescription);
            Assert.False(kas.IsModified);
            Assert.Null(helpers.SaveAccountRecords(7, new List<AccountSchemeData> { kas, kasBank, bank, omzet, nieuw }));

            var links = new DataTable();
            db.GetData("SELECT JournalCode || '=' || BridgeCode FROM bb_bridge WHERE CompanyID = 7 ORDER BY 1", links);
            Assert.Equal(new[] { "1000=101", "1100=101", "1200=101" }, links.Rows.Cast<DataRow>().Select(r => r[0]).ToArray());
            Assert.Equal(2, db.GetCount("bb_accountscheme", "JournalCode = '1200' AND InsertLanguageID = 'NL'"));
            Assert.Equal(1, db.GetCount("bb_accountscheme", "JournalCode = '1000'"));
            Assert.Equal(0, db.GetCount("bb_accountscheme", "JournalCode = '8000'") + db.GetCount("bb_balance", "JournalCode = '8000'"));
        }

        [Fact]
        public void ASaveThatTheDatabaseRefusesIsReportedAndWritesNothing()
        {
            // The server's account number column holds 20 characters; the test database is told so.
            var db = TordeLixDatabase.Create("CREATE TRIGGER breedte BEFORE INSERT ON bb_accountscheme WHEN length(NEW.JournalCode) > 20 " +
                "BEGIN SELECT RAISE(ABORT, 'String or binary data would be truncated'); END");
            var helpers = Helpers(db);
            var nieuw = new AccountSchemeData { IsAdded = true, JournalCode = "1234567890123456789012345", Description = "Te lang", BridgeCode = "101" };

            Assert.Contains("truncated", helpers.SaveAccountRecords(7, new List<AccountSchemeData> { nieuw }));
            Assert.Equal(0, db.GetCount("bb_accountscheme", "JournalCode = '1234567890123456789012345'") + db.GetCount("bb_bridge", "JournalCode = '1234567890123456789012345'"));
        }

        [Fact]
        public void AnAccountNumberOrSubCodeThatCannotBeLinkedIsAnError()
        {
            var helpers = Helpers(TordeLixDatabase.Create());
            var bestaand = Account(helpers, "1000", "101");
            var nieuw = new AccountSchemeData { IsAdded = true, CheckSubCode = helpers.GetSubCodeDescription, CheckMethod = a => a != bestaand && a.JournalCode == bestaand.JournalCode };

            Assert.Equal("Het rekeningnummer is leeg.", nieuw.Error);
            nieuw.JournalCode = "1000";
            Assert.Equal("Dit rekeningnummer bestaat al.", nieuw["JournalCode"]);
            nieuw.JournalCode = "1300";
            nieuw.BridgeCode = "999";
            Assert.Equal("Deze subcode bestaat niet.", nieuw.Error);
            Assert.Null(nieuw.BridgeDescription);
            nieuw.IsDeleted = true;
            Assert.Null(nieuw.Error);
        }

        [Fact]
        public void TheUnusedSubCodesAreListedAsSoonAsTheDialogOpens()
        {
            var helpers = Helpers(TordeLixDatabase.Create());
            helpers.FullBridgeScheme = new List<BridgeSchemeData>
            {
                new BridgeSchemeData { BridgeCode = "10", Parent = "1", LastLevel = "N" }, new BridgeSchemeData { BridgeCode = "101", Parent = "10", LastLevel = "Y" },
                new BridgeSchemeData { BridgeCode = "102", Parent = "10", LastLevel = "Y" }
            };

            var dialog = Venster.Maak<UnUsedSubCodesDialog>(new List<AccountSchemeData> { Account(helpers, "1000", "101") });

            Assert.Equal(new[] { "102" }, dialog.UnUsedSubCodes.Select(c => c.SubCode));
        }

        [Fact]
        public void TheUnusedSubCodesAreTheLeavesNoAccountIsLinkedToAndFollowTheLinks()
        {
            var helpers = Helpers(TordeLixDatabase.Create());
            BridgeSchemeData code(string bridgeCode, string parent, string lastLevel) => new BridgeSchemeData { BridgeCode = bridgeCode, Parent = parent, LastLevel = lastLevel, Description = "Code " + bridgeCode };
            helpers.FullBridgeScheme = new List<BridgeSchemeData> { code("1", "0", "N"), code("10", "1", "N"), code("101", "10", "Y"), code("102", "10", "Y"), code("103", "10", "Y") };
            var kas = Account(helpers, "1000", "101");
            var bank = Account(helpers, "1100", "101");
            var dialog = Venster.Maak<UnUsedSubCodesDialog>(new List<AccountSchemeData> { kas, bank });

            bank.BridgeCode = "102";
            dialog.AccountScheme[1] = bank;

            Assert.Equal(new[] { "103:10:1" }, dialog.UnUsedSubCodes.Select(c => c.SubCode + ":" + c.SubGroup + ":" + c.Group));
            bank.BridgeCode = "103";
            dialog.AccountScheme[1] = bank;
            Assert.Equal(new[] { "102" }, dialog.UnUsedSubCodes.Select(c => c.SubCode));
        }
    }
}
