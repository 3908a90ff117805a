using System;
using System.IO;
using BRANODEX.Tests.Core;

namespace BRANODEX.Tests.TordeLix
{
    /// <summary>The TordeLix tables the tests use, in a fresh SQLite file over ODBC: client 7, accounts 1000, 1100 and 8000.</summary>
    internal static class TordeLixDatabase
    {
        public static DataBase Create(params string[] rows)
        {
            var statements = new[]
            {
                "CREATE TABLE bb_accountscheme (CompanyID INTEGER, JournalCode VARCHAR(20), Description VARCHAR(60), ReportingCode VARCHAR(20), LanguageID VARCHAR(2), InsertLanguageID VARCHAR(2), LastImportedDescription VARCHAR(60), RgsCode VARCHAR(50))",
                "CREATE TABLE bb_bridge (CompanyID INTEGER, JournalCode VARCHAR(20), BridgeCode VARCHAR(20))",
                "CREATE TABLE bb_bridgescheme (BridgeCode VARCHAR(20), Description VARCHAR(60), PLB VARCHAR(1), TurnoverCode VARCHAR(1), LanguageID VARCHAR(2), Parent VARCHAR(20), LastLevel VARCHAR(1), ActivePassive VARCHAR(1), LeadsheetCode VARCHAR(20), Version VARCHAR(10))",
                "CREATE TABLE bb_balance (CompanyID INTEGER, JournalCode VARCHAR(20), Year INTEGER, Period INTEGER, Amount FLOAT, CurrencyValue FLOAT, RBE VARCHAR(1), Priority INTEGER, Remark VARCHAR(200), Code VARCHAR(20), Visited VARCHAR(1), Recat VARCHAR(1), UserID INTEGER, TimeStamp DATETIME, JournaalpostVolgnummer INTEGER)",
                "CREATE TABLE bb_journaaltemplates (CompanyID INTEGER, Code VARCHAR(20), Name VARCHAR(60))",
                "CREATE TABLE bb_languages (LanguageID VARCHAR(2), Description VARCHAR(40))",
                "CREATE TABLE bb_currency (CurrencyID VARCHAR(3), Year INTEGER, Period INTEGER, CurrencyValueP FLOAT, CurrencyValueB FLOAT, FloatNumber FLOAT, RBE VARCHAR(1))",
                "CREATE TABLE bb_currencydescription (CurrencyID VARCHAR(3), CurrencyName VARCHAR(40), LanguageID VARCHAR(2))",
                "CREATE TABLE bb_company (CompanyID INTEGER, CurrencyID VARCHAR(3))",
                "INSERT INTO bb_languages VALUES ('NL', 'Nederlands'), ('EN', 'English')",
                "INSERT INTO bb_bridgescheme (BridgeCode, Description, PLB, LanguageID, Parent, LastLevel) VALUES ('1', 'Activa', 'B', 'NL', '0', 'N'), ('10', 'Liquide middelen', 'B', 'NL', '1', 'N'), ('101', 'Kas', 'B', 'NL', '10', 'Y'), ('102', 'Bank', 'B', 'NL', '10', 'Y'), ('8', 'Opbrengsten', 'P', 'NL', '0', 'N'), ('801', 'Omzet', 'P', 'NL', '8', 'Y')",
                "INSERT INTO bb_accountscheme (CompanyID, JournalCode, Description, LanguageID) VALUES (7, '1000', 'Kas', 'NL'), (7, '1100', 'Bank', 'NL'), (7, '8000', 'Omzet', 'NL')",
                "INSERT INTO bb_bridge VALUES (7, '1000', '101'), (7, '1100', '102'), (7, '8000', '801')"
            };
            string[] all = new string[statements.Length + rows.Length];
            statements.CopyTo(all, 0);
            rows.CopyTo(all, statements.Length);
            DataBase db = OdbcTestDatabase.Create(all);
            foreach (string balance in new[] { "bb_balance", "bb_Balance" })
                OdbcTestDatabase.KnowColumns(db, balance, "CompanyID:int", "JournalCode:varchar", "Year:int", "Period:int", "Amount:float", "CurrencyValue:float",
                "RBE:varchar", "Priority:int", "Remark:varchar", "Code:varchar", "Visited:varchar", "Recat:varchar", "UserId:int", "TimeStamp:varchar", "JournaalpostVolgnummer:int");
            OdbcTestDatabase.KnowColumns(db, "bb_journaaltemplates", "CompanyID:int", "Code:varchar", "Name:varchar");
            OdbcTestDatabase.KnowColumns(db, "bb_accountscheme", "CompanyID:int", "JournalCode:varchar", "Description:varchar", "ReportingCode:varchar",
                "LanguageID:varchar", "InsertLanguageID:varchar", "LastImportedDescription:varchar", "RgsCode:varchar");
            OdbcTestDatabase.KnowColumns(db, "bb_bridge", "CompanyID:int", "JournalCode:varchar", "BridgeCode:varchar");
            return db;
        }

        public static string ConnectionString(DataBase db) => "Driver=SQLite3;Database=" + db.Database;
    }
}
