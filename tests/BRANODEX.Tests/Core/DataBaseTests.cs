using System.Data;
using Xunit;

namespace BRANODEX.Tests.Core
{
    public class DataBaseTests
    {
        [Fact]
        public void StatementsRunOverOdbcAndQueriesReadThemBack()
        {
            var db = OdbcTestDatabase.Create(
                "CREATE TABLE Klant (Id INTEGER PRIMARY KEY, Naam VARCHAR(40), Plaats VARCHAR(40))",
                "INSERT INTO Klant (Naam, Plaats) VALUES ('Jansen', 'Delft')",
                "INSERT INTO Klant (Naam, Plaats) VALUES ('Pietersen', 'Delft')",
                "INSERT INTO Klant (Naam, Plaats) VALUES ('Bakker', NULL)");

            Assert.Equal(3, db.GetCount("Klant"));
            Assert.Equal(1, db.GetCount("Plaats", "Klant", ""));
            Assert.Equal(3L, System.Convert.ToInt64(db.GetMax("Id", "Klant")));
            Assert.Equal("Bakker", db.GetValue("[Naam]", "Klant", "Plaats IS NULL"));
            Assert.Equal("?", db.GetValue("Naam", "Klant", "Id = 99", "?"));

            var table = new DataTable();
            Assert.Equal(2, db.GetData("SELECT Naam FROM Klant WHERE Plaats = 'Delft' ORDER BY Naam", table));
            Assert.Equal("Jansen", table.Rows[0]["Naam"]);
            Assert.Equal(1, db.ExecSQL("UPDATE Klant SET Plaats = 'Gouda' WHERE Naam = 'Bakker'"));
            Assert.Equal(3, db.DeleteRecords("Klant"));
            Assert.False(db.DbError());
        }

        [Fact]
        public void FailingStatementRollsBackTheBatchAndNamesItsPosition()
        {
            var db = OdbcTestDatabase.Create("CREATE TABLE T (Id INTEGER PRIMARY KEY)");

            int affected = db.ExecSQL(new[] { "INSERT INTO T VALUES (1)", "", "INSERT INTO Missing VALUES (2)" });

            Assert.Equal(0, affected);
            Assert.True(db.DbError());
            Assert.Contains("On statement # 3", db.GetErrorText(1));
            Assert.Equal("INSERT INTO Missing VALUES (2)", db.Statement);
            Assert.Equal(0, db.GetCount("T"));
        }

        private static DataBase PostTable()
        {
            var db = OdbcTestDatabase.Create("CREATE TABLE Post (Id INTEGER PRIMARY KEY, Code VARCHAR(10), Bedrag FLOAT, Memo VARCHAR(20))");
            OdbcTestDatabase.KnowColumns(db, "Post", "Id:int", "Code:varchar", "Bedrag:float", "Memo:varchar");
            return db;
        }

        private static DataBase.BatchStatement Statement(DataBase.Actions action, params object[] fieldsThenConditions)
        {
            var statement = new DataBase.BatchStatement(action, "Post");
            for (int i = 0; i < fieldsThenConditions.Length; i += 2)
            {
                string name = (string)fieldsThenConditions[i];
                (name.StartsWith("?") ? statement.condition : statement.fields).Add(name.TrimStart('?'), fieldsThenConditions[i + 1]);
            }
            return statement;
        }

        [Fact]
        public void BatchInsertsEditsAndDeletesWithParametersInOneTransaction()
        {
            var db = PostTable();
            db.BatchStatements.Add(Statement(DataBase.Actions.Insert, "Id", 1, "Code", "A", "Bedrag", 1.5, "Memo", null));
            db.BatchStatements.Add(Statement(DataBase.Actions.Insert, "Id", 2, "Code", "B'", "Bedrag", 2.0, "Memo", "x"));
            db.BatchStatements.Add(Statement(DataBase.Actions.Edit, "Bedrag", 9.25, "?Code", "B'"));
            db.BatchStatements.Add(Statement(DataBase.Actions.Delete, "?Memo", null));

            Assert.True(db.ExecuteBatch(null));

            var table = new DataTable();
            db.GetData("SELECT Code, Bedrag FROM Post", table);
            Assert.Single(table.Rows);
            Assert.Equal("B'", table.Rows[0]["Code"]);
            Assert.Equal(9.25, System.Convert.ToDouble(table.Rows[0]["Bedrag"]));
            Assert.Equal(1, db.UpdateRecords("Post", new System.Collections.Hashtable { { "Memo", "y" } }, new System.Collections.Hashtable { { "Id", 2 } }));
            Assert.Equal("y", db.GetValue("Memo", "Post"));
        }

        [Fact]
        public void BatchWithAFailingStatementLeavesTheTableAsItWas()
        {
            var db = PostTable();
            db.BatchStatements.Add(Statement(DataBase.Actions.Insert, "Id", 1, "Code", "A"));
            Assert.True(db.ExecuteBatch(null));
            db.ClearBatch();
            db.BatchStatements.Add(Statement(DataBase.Actions.Insert, "Id", 3, "Code", "C"));
            db.BatchStatements.Add(new DataBase.BatchStatement(DataBase.Actions.Insert, "Post", true, true, new System.Collections.Hashtable { { "Id", 1 } }, new System.Collections.Hashtable()));

            Assert.False(db.ExecuteBatch(null));
            Assert.True(db.DbError());
            Assert.Equal(1, db.GetCount("Post"));
            Assert.Throws<System.ArgumentException>(() => new DataBase.BatchStatement(DataBase.Actions.Delete, "Post", false, false, new System.Collections.Hashtable(), null));
        }

        [Fact]
        public void ConnectionStringPartsAreReadInLowerCase()
        {
            var db = new DataBase("Driver=SQLite3;Database=/tmp/Unused.db;UID=Admin;PWD=Geheim;Port=1433");

            Assert.Equal("sqlite3", db.Driver);
            Assert.Equal("/tmp/unused.db", db.Database);
            Assert.Equal(db.Database, db.InitialCatalog);
            Assert.Equal("admin", db.UserID);
            Assert.Equal("geheim", db.Password);
            Assert.Equal("1433", db.Port);
        }

        [Fact]
        public void MalformedConnectionStringIsRefusedWithAnError()
        {
            var db = new DataBase("Driver={SQLite3;Database=x");

            Assert.Equal("", db.ConnectionString);
            Assert.True(db.DbError());
            Assert.Equal(0, db.GetCount("T"));
        }
    }
}
