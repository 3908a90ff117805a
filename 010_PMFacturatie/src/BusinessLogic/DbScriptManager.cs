/*
 * Gathers the SQL update scripts embedded in the executing assembly and returns, in execution
 * order, those newer than a given database version. Resource names are parsed once, on the first
 * GetScripts call, and cached by version. Each call then reads and loads the selected scripts and
 * appends a generated statement that stores the highest version in tblInstellingen.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.IO;
using System.Text;

namespace PM_Facturatie.BusinessLogic
{
    public class DbScriptManager
    {
        /// <summary>
        /// Null until LoadScripts runs. Keys are database versions; values are that version's
        /// scripts sorted by sequence number.
        /// </summary>
        private Dictionary<int, List<DbScript>> versionUpdates;

        public List<DbScript> GetScripts(int dbVersion)
        {
            if (versionUpdates == null)
            {
                LoadScripts();
            }
    
            // Takes only versions strictly above dbVersion. For example, with scripts for 104 and
            // 105 and a dbVersion of 104, only the 105 scripts return, ordered by version and then
            // by sequence number.
            var scripts = versionUpdates.Where(kvp => kvp.Key > dbVersion).SelectMany(kvp => kvp.Value).OrderBy(s => s.DbVersion).ThenBy(s => s.ScriptVolgnummer).ToList();

            if (scripts == null || scripts.Count == 0)
                return null;

            foreach (DbScript script in scripts)
            {
                var contents = ReadScript(script);
                
                // The text is read and split again on every call, so SqlBatches is rebuilt each
                // time.
                script.Load(contents);
            }

            AddDbVersieUpdateScript(scripts);

            return scripts;
        }

        private void AddDbVersieUpdateScript(List<DbScript> scripts)
        {
            // The list is sorted and non-empty here, so the last script holds the highest version.
            // The generated script takes the next sequence number and so sorts after it.
            var laatsteScript = scripts.LastOrDefault();

            var updateScript = string.Format(@"
UPDATE tblInstellingen 
SET Waarde = '{0}', DatumWijziging = GETDATE(), RedenWijziging = 'Database update' 
WHERE Naam = 'FacturatieDatabaseversie'", laatsteScript.DbVersion);

            var dbScript = new DbScript(laatsteScript.DbVersion, laatsteScript.ScriptVolgnummer + 1, "UPDATE_DatabaseVersie");
            dbScript.Load(updateScript);

            scripts.Add(dbScript);
        }

        private void LoadScripts()
        {
            // Get the names of all resources (i.e. embedded files) in this assembly.
            var assembly = Assembly.GetExecutingAssembly();
            var resourceNames = assembly.GetManifestResourceNames();
            var unorderedList = new List<DbScript>();

            // For each resource, check if it contains a SQL update script.
            foreach (var resourceName in resourceNames)
            {
                var updateScript = DbScript.ParseScriptName(resourceName);
                if (null != updateScript)
                {
                    unorderedList.Add(updateScript);
                }
            }

            // Store the database update scripts for later retrieval.
            versionUpdates = unorderedList.GroupBy(s => s.DbVersion).OrderBy(g => g.Key).ToDictionary(g => g.Key, g => g.OrderBy(s => s.ScriptVolgnummer).ToList());
        }

        private string ReadScript(DbScript script)
        {
            var sqlContents = "";

            // Retrieve the SQL database update script that is embedded as a resource.
            var assembly = Assembly.GetExecutingAssembly();
            try
            {
                // A missing resource gives a null stream, which makes the StreamReader constructor
                // throw. That error is wrapped in a DbConverterException like any other read
                // error.
                using (Stream stream = assembly.GetManifestResourceStream(script.ResourceName))
                using (StreamReader sr = new StreamReader(stream, Encoding.ASCII))
                {
                    sqlContents = sr.ReadToEnd();
                }
            }
            catch (Exception e)
            {
                throw new DbConverterException(string.Format("Er is een fout opgetreden tijdens het inlezen van een database update script:\r\nDatabase update versie: {0}, script: {1}", script.DbVersion, script.ScriptName), e);
            }
            return sqlContents;
        }
    }
}
