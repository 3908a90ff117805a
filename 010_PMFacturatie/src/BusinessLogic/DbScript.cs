/*
 * Describes one database update script that is embedded as a resource. ParseScriptName turns a
 * resource name into an instance, or into null when the name does not match. Load later strips
 * comments from the script text and splits it into batches on GO lines. Any failure in Load is
 * rethrown as a DbConverterException that names the version and the script.
 */
using System.IO;
using System.Text.RegularExpressions;

namespace PM_Facturatie.BusinessLogic
{
    public class DbScript
    {
        public int DbVersion { get; private set; }
        public int ScriptVolgnummer { get; private set; }
        public string ScriptName { get; private set; }
        public string ResourceName { get; private set; }

        /// <summary>
        /// Null until Load runs; each element is one batch of the script text, split at a GO line.
        /// </summary>
        public string[] SqlBatches { get; private set; }
    
        /// <summary>
        /// Leaves ResourceName null, so the text of such a script must be passed straight to Load.
        /// </summary>
        public DbScript(int dbVersion, int volgnummer, string name) 
            : this(dbVersion, volgnummer, name, null) { }

        public DbScript(int dbVersion, int volgnummer, string name, string resourceName)
        {
            DbVersion = dbVersion;
            ScriptVolgnummer = volgnummer;
            ScriptName = name;
            ResourceName = resourceName;
        }

        public void Load(string contents)
        {
            try
            {
                // Step 1: Remove comments
                contents = Regex.Replace(contents, @"'([^']|'')*'|/\*(.*?)\*/|//(.*?)\r?\n|""((\\[^\n]|[^""\n])*)""|@(""[^""]*"")+", match =>
                {
                    // String literals are matched too, so comment markers inside them are kept. A
                    // // comment consumes its line break, so it becomes a newline that keeps the
                    // next line separate. A block comment is removed entirely.
                    if (match.Value.StartsWith("/*") || match.Value.StartsWith("//"))
                        return match.Value.StartsWith("//") ? System.Environment.NewLine : "";
                    // Keep the literal strings
                    return match.Value;
                }, RegexOptions.Singleline);
                // Step 2: Split into batches
                SqlBatches = contents.Split(new[] { "\r\nGO\r\n" }, System.StringSplitOptions.RemoveEmptyEntries);
            }
            catch (System.Exception e)
            {
                throw new DbConverterException(string.Format("Er is een fout opgetreden tijdens het analyseren van een database update script:\r\nDatabase update versie: {0}, script: {1}", DbVersion, ScriptName), e);
            }
        }

        /// <summary>
        /// Expects the prefix, then four digits, a dot, three digits, an underscore, a name and
        /// .sql. For example, the suffix '0012.105_AddColumn.sql' yields the numbers 12 and 105 and
        /// the script name '105_AddColumn.sql'. Any other shape returns null.
        /// </summary>
        public static DbScript ParseScriptName(string resourceName)
        {
            // Is this resource a SQL script?
            var resourceNamePrefix = "PM_Facturatie.DbUpdateScripts._";
            if (null == resourceName || !resourceName.StartsWith(resourceNamePrefix))
            {
                return null;
            }

            // Extract the file name from the resource name.
            var scriptName = resourceName.Substring(resourceNamePrefix.Length);

            // Check the extension.
            string extension = Path.GetExtension(scriptName).ToLower();
            if (extension != ".sql")
            {
                return null;
            }

            // Check the version.
            int volgnummer;

            int dotIndex = scriptName.IndexOf('.');
            // The first dot must sit right after four characters, so '12.x' and '00012.x' are
            // rejected.
            if (dotIndex != 4)
            {
                return null;
            }

            if (!int.TryParse(scriptName.Substring(0, 4), out volgnummer))
            {
                return null;
            }

            scriptName = scriptName.Substring(5);

            // Check the script name.
            int underscoreIndex = Path.GetFileNameWithoutExtension(scriptName).IndexOf('_');
            if (-1 == underscoreIndex)
            {
                return null;
            }

            var dbVersionString = scriptName.Substring(0, underscoreIndex);
            // Exactly three characters must precede the underscore, and TryParse below requires
            // them to form an integer.
            if (3 != dbVersionString.Length)
            {
                return null;
            }

            int dbVersion;
            if (!int.TryParse(dbVersionString, out dbVersion))
            {
                return null;
            }

            return new DbScript(volgnummer, dbVersion, scriptName, resourceName);
        }
    }
}
