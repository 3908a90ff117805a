using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;

namespace BusinessLogic
{
    /// <summary>
    /// Finds the database scripts embedded in this program (resources named
    /// DbScript.ScriptResourcePrefix + "vvvv.nnn_Name.sql") and reads them for DbManager.
    /// </summary>
    public class DbScriptManager
    {
        private readonly Assembly assembly;

        public DbScriptManager()
            : this(Assembly.GetExecutingAssembly())
        {
        }

        public DbScriptManager(Assembly assembly)
        {
            this.assembly = assembly;
        }

        /// <summary>
        /// The scripts with a version above minVersion and at most maxVersion, loaded, in the order
        /// in which they must run: by version, then by sequence number.
        /// </summary>
        public List<DbScript> GetScripts(int minVersion, int maxVersion)
        {
            var scripts = assembly.GetManifestResourceNames()
                .Select(DbScript.ParseScriptName)
                .Where(script => script != null && script.DbVersion > minVersion && script.DbVersion <= maxVersion)
                .OrderBy(script => script.DbVersion)
                .ThenBy(script => script.ScriptVolgnummer)
                .ToList();

            foreach (var script in scripts)
            {
                script.Load(ReadScript(script));
            }

            return scripts;
        }

        private string ReadScript(DbScript script)
        {
            try
            {
                using (Stream stream = assembly.GetManifestResourceStream(script.ResourceName))
                using (StreamReader reader = new StreamReader(stream, Encoding.UTF8))
                {
                    return reader.ReadToEnd();
                }
            }
            catch (Exception e)
            {
                throw new DbConverterException(string.Format("Er is een fout opgetreden tijdens het inlezen van een database update script:\r\nDatabase update versie: {0}, script: {1}", script.DbVersion, script.ScriptName), e);
            }
        }
    }
}
