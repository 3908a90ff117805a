using System.Linq;
using BusinessLogic;
using Xunit;

namespace BRANODEX.Tests.Record
{
    public class DbScriptTests
    {
        [Fact]
        public void UpdateScriptsAreRecognisedByNameAndSplitOnGoLines()
        {
            var script = DbScript.ParseScriptName(DbScript.ScriptResourcePrefix + "0012.007_Klanten.sql");
            script.Load("ALTER TABLE tblNAW ADD X int\r\nGO\r\nUPDATE tblNAW SET X = 1\r\nGO\r\n");

            Assert.Equal((12, 7, "007_Klanten.sql"), (script.DbVersion, script.ScriptVolgnummer, script.ScriptName));
            Assert.Equal(new[] { "ALTER TABLE tblNAW ADD X int", "UPDATE tblNAW SET X = 1" }, script.SqlBatches);
            Assert.All(new[] { "0012.007_Klanten.txt", "012.007_Klanten.sql", "0012.07_Klanten.sql", "Elders._0012.007_Klanten.sql" },
                name => Assert.Null(DbScript.ParseScriptName(name.StartsWith("Elders") ? name : DbScript.ScriptResourcePrefix + name)));
            Assert.Empty(new DbScriptManager(typeof(DbScriptTests).Assembly).GetScripts(0, int.MaxValue));
        }
    }
}
